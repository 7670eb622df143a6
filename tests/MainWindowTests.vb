''' <summary>
''' Checks the main window's visible behaviour: the OS support message and Install button after
''' Load, the Installation Information menu item, the Exit button and the ErrorMessage form. It also
''' covers the shared logging helpers on MainForm, whose per-run flags TestFolder resets before each
''' test. Logs are read back from the dated paths built by TestFolder.LogPath.
''' </summary>
Public Class MainWindowTests
    Inherits TestFolder

    <Fact>
    Public Sub MainWindowLoadsWithTheOSMessageAndTheInstallButton()
        Dim main = Forms.MainForm
        main.Show()

        ' Only a major OS version of 6 counts as supported; on any other version the Install
        ' button stays hidden.
        Dim supported = Environment.OSVersion.Version.Major = 6
        Assert.Equal(If(supported, "This version of Windows is supported", "This version of Windows is NOT supported"), main.MainInfoTB.Text)
        Assert.Equal(supported, main.InstallButton.Visible)
        Assert.Equal("Install", main.InstallButton.Text)
        Assert.Equal("Ready...", main.StatusLabel.Text)
    End Sub

    <Fact>
    Public Sub AboutInstallationInformationOpensInstallInfoWithItsPicture()
        Forms.MainForm.Show()
        Forms.MainForm.InstallInformationToolStripMenuItem.PerformClick()

        Assert.True(Forms.InstallInfo.Visible)
        ' The picture is matched to the resource image by size.
        Assert.Equal(Global.FennoRix.My.Resources.Installation_Information_5_0.Size, Forms.InstallInfo.PictureBox1.Image.Size)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        Dim main = Forms.MainForm
        main.Show()
        main.ExtButton.PerformClick()

        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub UpdateErrorsShowsTheExceptionMessage()
        ' UpdateErrors must show the ErrorMessage form and put the whole shared exception text
        ' into ErrorText.
        MainForm._ExceptionMessage = "Trusted Sites did NOT Complete!" & vbNewLine
        Forms.ErrorMessage.UpdateErrors()

        Assert.True(Forms.ErrorMessage.Visible)
        Assert.Equal(MainForm._ExceptionMessage, Forms.ErrorMessage.ErrorText.Text)
    End Sub

    <Fact>
    Public Sub InstallLogWritesItsHeaderOnceAndNoLineForCheck()
        ' "CHECK" writes no line of its own, and the header with the user line is written once per
        ' run because the started flags stay set after the first write.
        MainForm._AddToLog("CHECK")
        MainForm._AddToLog("UnPack Complete")
        MainForm._AddToLog("CleanUp Complete")
        MainForm._AddToErrorLog("Exception Log: Trusted Sites did NOT Complete!")

        Dim log = InstallLog()
        Assert.Equal(1, Count(log, " - Log For "))
        Assert.Equal(1, Count(log, "Running as User: "))
        Assert.DoesNotContain("CHECK", log)
        ' Entries are appended in call order, so the earlier message sits at the lower index.
        Assert.True(log.IndexOf(" - UnPack Complete") < log.IndexOf(" - CleanUp Complete"))
        Assert.Contains(" - Error Log For ", ErrorLog())
        Assert.Contains(" - Exception Log: Trusted Sites did NOT Complete!", ErrorLog())
    End Sub

    <Fact>
    Public Sub CheckReportsAnInstallLogThatCannotBeWrittenInTheErrorLog()
        ' A folder at the install log's file path makes writing the log fail.
        Directory.CreateDirectory(LogPath("InstallLog"))

        MainForm._AddToLog("UnPack Complete")
        ' A failed write alone creates no error log entry; only the later "CHECK" call reports the
        ' failure there.
        Assert.False(File.Exists(LogPath("ErrorLog")))

        MainForm._AddToLog("CHECK")
        Assert.Contains(" - Cannot Write to Install Log - Error", ErrorLog())
    End Sub
End Class
