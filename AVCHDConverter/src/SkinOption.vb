Imports System.IO
Imports MessageManager

Namespace Global.WELVALIX.SkinsManager
    ''' <summary>
    ''' The skin and language in use. The forms read the skins and lang folders themselves:
    ''' ApplySkin hands each form on to FormStyleFunc.LoadSkinInfo (ElementObject does the skin).
    ''' </summary>
    Public Class SkinOption
        Public Shared Icon As Icon

        ''' <summary>Only checks the folder; a missing one is logged, and its forms keep their design.</summary>
        Public Shared Sub LoadLanguages(ByVal dir As String)
            If Not Directory.Exists(dir) Then LogManager.WriteLineError("Language folder not found: " & dir)
        End Sub

        Public Shared Sub LoadSkins(ByVal dir As String)
            If Not Directory.Exists(dir) Then LogManager.WriteLineError("Skin folder not found: " & dir)
        End Sub

        Public Shared Sub SetInfo(ByVal skin As String, ByVal lang As String)
            AppInfo.SysSetInfo.SysUserSetInfo.Options.SkinStr = skin
            AppInfo.SysSetInfo.SysUserSetInfo.Options.LangStr = lang
        End Sub

        Public Shared Sub ApplySkin(ByVal form As Form)
            AVCHDConverter.FormStyleFunc.LoadSkinInfo(form)
        End Sub
    End Class
End Namespace
