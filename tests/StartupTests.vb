Imports System.IO
Imports AppInfo
Imports Utility
Imports Xunit

''' <summary>
''' Start-up of the program: the user's settings, the licence state, the language texts the forms take, and
''' the update check's version rule.
''' </summary>
<Collection("WinForms")>
Public Class StartupTests

    Private Shared Function NewTempDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "avchd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    <Fact>
    Public Sub SettingsStartWithDefaultsAndReadBackWhatWasSaved()
        ' XDG_CONFIG_HOME is pointed at a fresh folder so settings are read and written there, and
        ' Finally restores the old value.
        Dim config As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", NewTempDir())
        Try
            ' A new UserSetInfo comes first, so no value from earlier tests leaks into the
            ' defaults being checked.
            SysSetInfo.SysUserSetInfo = New SysSetInfo.UserSetInfo()
            SysSetInfo.LoadSysSetInfo()
            Dim info As SysSetInfo.UserSetInfo = SysSetInfo.SysUserSetInfo
            Assert.Equal("default", info.Options.SkinStr)
            Assert.Equal("en_us", info.Options.LangStr)
            Assert.True(Directory.Exists(info.TempFileDir))
            Assert.True(Directory.Exists(info.Options.OutPutPath))
            ' MetaDataNewPicture is a folder path ending in the directory separator.
            Assert.EndsWith(Path.DirectorySeparatorChar.ToString(), info.MetaDataNewPicture)

            info.IsMergeFiles = True
            info.RecentList.AddRange({7, 3})
            info.Options.OutPutPath = NewTempDir()
            ' IsRegist is saved as 0, yet after reloading it reads 1.
            info.IsRegist = 0
            SysSetInfo.SaveSteup()
            ' The object is replaced before reloading, so every value asserted below comes from
            ' the saved file.
            SysSetInfo.SysUserSetInfo = New SysSetInfo.UserSetInfo()
            SysSetInfo.LoadSysSetInfo()

            Dim back As SysSetInfo.UserSetInfo = SysSetInfo.SysUserSetInfo
            Assert.True(back.IsMergeFiles)
            Assert.Equal({7, 3}, back.RecentList)
            Assert.Equal(info.Options.OutPutPath, back.Options.OutPutPath)
            ' The licence state is never taken from the settings file.
            Assert.Equal(1, back.IsRegist)
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        End Try
    End Sub

    <Fact>
    Public Sub RegisterRefusesEveryCodeAndTheCopyStaysUnregistered()
        ' IsRegist is set to 0 so the final assert shows the refused code leaves it at 1.
        SysSetInfo.SysUserSetInfo.IsRegist = 0
        Dim said As String = Nothing
        ' The timer closes each message box the Register click opens and keeps its text, since the
        ' click does not return while a box is up.
        Using dialog As New AVCHDConverter.Regist(), closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        For Each box As ShowMessage In Application.OpenForms.OfType(Of ShowMessage)().ToList()
                                            said = box.Controls.Find("Lab_Message", True)(0).Text
                                            box.Close()
                                        Next
                                    End Sub
            closer.Start()
            dialog.Controls.Find("txt_LicensedMail", True)(0).Text = "someone@example.org"
            dialog.Controls.Find("txt_RegCode", True)(0).Text = "ABCD-EFGH-1234"
            ' OnClick is protected, so Btn_Reg is pressed through reflection, as a user's click
            ' would press it.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dialog.Controls.Find("Btn_Reg", True)(0), {EventArgs.Empty})
            ' EndsWith allows the label to hold more text before the failure sentence.
            Assert.EndsWith("Register failure.", said)
            Assert.NotEqual(DialogResult.OK, dialog.DialogResult)
        End Using
        Assert.Equal(1, SysSetInfo.SysUserSetInfo.IsRegist)
    End Sub

    <Fact>
    Public Sub DialogTakesItsTextsFromTheLanguageFile()
        Using dialog As New AVCHDConverter.Regist()
            ' Regist.Lab_Title.Caption and Btn_FreeTrail.Caption are in lang\en_us.lan; Lab_LicenseName
            ' has no entry.
            Assert.Equal("Register", dialog.Controls.Find("Lab_Title", True)(0).Text)
            Assert.Equal("Free Trial", dialog.Controls.Find("Btn_FreeTrail", True)(0).Text)
            ' With no entry in the language file, the label keeps the text it was built with.
            Assert.Equal("License name:", dialog.Controls.Find("Lab_LicenseName", True)(0).Text)
        End Using
        ' The preview list's arrow is reached inside its user control.
        Using trim As New AVCHDConverter.FrmTrim()
            ' On this image button the label is read from Caption, not Text.
            Assert.Equal("<", CType(trim.Controls.Find("Btn_Left", True)(0), WELVALIX.Controls.ImageButton).Caption)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateIsOfferedOnlyForAHigherVersionInTheList()
        ' The update list's location comes from AVCHD_UPGRADE_URL. The old value is saved here and
        ' restored in Finally.
        Dim url As String = Environment.GetEnvironmentVariable("AVCHD_UPGRADE_URL")
        Try
            Dim newer As String = NewTempDir()
            ' A list naming version 1.0.1 counts as higher than the program's own, so an update is
            ' needed.
            File.WriteAllText(Path.Combine(newer, "UpdateList.xml"), _
                "<AutoUpdater><Application><Version>1.0.1</Version></Application></AutoUpdater>")
            ' A file URI ending in a slash, so the list's file name resolves inside the folder.
            Environment.SetEnvironmentVariable("AVCHD_UPGRADE_URL", New Uri(newer & "/").AbsoluteUri)
            Assert.True(SysUp.NeedUpdate())

            ' The list shipped in stubs/update holds the program's own version.
            Dim shipped As String = Path.GetFullPath(Path.Combine(Application.StartupPath, "..", "..", "..", "stubs", "update"))
            Environment.SetEnvironmentVariable("AVCHD_UPGRADE_URL", New Uri(shipped & "/").AbsoluteUri)
            ' The same version as the program's own is not offered as an update.
            Assert.False(SysUp.NeedUpdate())
        Finally
            Environment.SetEnvironmentVariable("AVCHD_UPGRADE_URL", url)
        End Try
    End Sub
End Class
