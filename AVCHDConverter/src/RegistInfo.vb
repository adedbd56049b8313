' Stand-in for the licence check, whose key can't be had: it refuses every code and the copy stays unregistered.
Namespace Global.AppInfo
    ''' <summary>
    ''' Licence state. No key exists for this copy: every code is refused and the copy stays
    ''' unregistered (IsRegist 1), whatever the settings, the date or the arguments say.
    ''' </summary>
    Public Class RegistInfo
        Public Shared Sub CheckRegister(ByVal mail As String, ByVal code As String)
            SysSetInfo.SysUserSetInfo.IsRegist = 1
        End Sub

        Public Shared Sub Regist(ByVal mail As String, ByVal code As String)
            CheckRegister(mail, code)
        End Sub
    End Class
End Namespace
