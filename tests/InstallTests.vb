''' <summary>
''' Drives MainForm's install path end to end and checks what it leaves behind: unpacked files,
''' started programs, registry values and install log lines. Each test starts from the fresh working
''' folder and reset MainForm state that TestFolder sets up. Programs that install starts are
''' runnable copies of the recording program, which adds one line per start to stub-calls.log, so
''' Calls() shows what ran and with which arguments. Scanner variants are chosen through
''' MainForm._ScannerType before the install runs.
''' </summary>
Public Class InstallTests
    Inherits TestFolder

    Private Const InternetSettings As String = "Software\Microsoft\Windows\CurrentVersion\Internet Settings\"

    <Fact>
    Public Sub InstallInTheBuiltVariantUnpacksRunsEachProgramAndSetsTheRegistry()
        ' Lays runnable copies at each installer path and at the browser path; without them those
        ' starts would find nothing to run and leave no line in stub-calls.log.
        LayInstallStandIns()
        ' Keys are removed first, so the GetValue checks below prove this install wrote them;
        ' passing False makes DeleteSubKeyTree skip a key that is absent instead of throwing.
        For Each key In {"ZoneMap\Domains\depositcapture.example", "ZoneMap\Ranges\Range99", "Zones\2"}
            Registry.CurrentUser.DeleteSubKeyTree(InternetSettings & key, False)
        Next
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft\Ole", False)
        Registry.LocalMachine.DeleteSubKeyTree("SYSTEM\CurrentControlSet\Services\USB", False)
        Dim main = Forms.MainForm
        main.Show()

        ' The checks follow the click directly, so they rely on the whole install having run
        ' inside the click handler before PerformClick returns.
        main.InstallButton.PerformClick()

        Assert.Equal(File.ReadAllBytes(Path.Combine(Stubs, "payloads/setup.dat")), File.ReadAllBytes("C:\Quarevo\setup.dat"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(Stubs, "payloads/EZTwainX.ocx")), File.ReadAllBytes("C:\Windows\Downloaded Program Files\EZTwainX.ocx"))
        Assert.Equal(Global.FennoRix.My.Resources.alttiff, File.ReadAllText("C:\Program Files (x86)\Carreker\Alternatiff\alttiff.inf"))
        Dim page = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Quarevo\Alternatiff\InstallTiffViewer.html"
        Assert.Equal(Global.FennoRix.My.Resources.InstallTiffViewer, File.ReadAllText(page))
        ' Joined with line feeds so each Contains below can match a single recorded "path
        ' arguments" line.
        Dim started = String.Join(vbLf, Calls())
        ' msiexec and regsvr32.exe resolve to stubs/bin because TestFolder puts that folder first
        ' on PATH.
        Assert.Contains(Stubs & "/bin/msiexec /i C:QuarevoAlternatiff.msi /quiet", started)
        Assert.Contains(Stubs & "/bin/msiexec /i C:QuarevoAlternatiff_Setup_NSI.msi /quiet", started)
        Assert.Contains(Stubs & "/bin/regsvr32.exe /s C:\Program Files (x86)\Carreker\Alternatiff\alttiff.ocx", started)
        Assert.Contains(Stubs & "/bin/regsvr32.exe /s C:\Windows\Downloaded Program Files\EZTwainX.ocx", started)
        ' Installers started without shell execute are recorded at the slashed copy that Lay puts
        ' inside the working folder, so the expected path is Folder plus "/C:/Quarevo/...".
        Assert.Contains(Folder & "/C:/Quarevo/ImageCopy.exe /S", started)
        ' The browser is started through the shell, which runs it from the root without the drive,
        ' matching LayAtRoot; the page argument is matched in the form the recorded line carries
        ' it.
        Assert.Contains("/Program Files (x86)/Internet Explorer/iexplore.exe " & page.Replace("\", ""), started)
        Assert.Contains(Folder & "/C:/Quarevo/SetupZiptrc.exe /S", started)
        Assert.Contains(Folder & "/C:/Quarevo/Quarevo_WebCaptureLink_SCO1.exe /S", started)
        Assert.Contains(Folder & "/C:/Quarevo/Quarevo_SupportPortal.exe /S", started)
        ' TestFolder sets the scanner type to AdminNoScanner, and that type must not start the
        ' Ranger installer.
        Assert.DoesNotContain("Ranger.exe", started)

        ' Registry.GetValue returns Nothing for a missing key, so an unwritten value fails the
        ' comparison; DWORD values come back as Integer, hence the plain integer literals.
        Assert.Equal(2, Registry.GetValue("HKEY_CURRENT_USER\" & InternetSettings & "ZoneMap\Domains\depositcapture.example", "*", Nothing))
        Assert.Equal("10.206.*.*", Registry.GetValue("HKEY_CURRENT_USER\" & InternetSettings & "ZoneMap\Ranges\Range99", ":Range", Nothing))
        Assert.Equal(1, Registry.GetValue("HKEY_CURRENT_USER\" & InternetSettings & "ZoneMap\Ranges\Range99", "*", Nothing))
        Assert.Equal(3, Registry.GetValue("HKEY_CURRENT_USER\" & InternetSettings & "Zones\2", "2702", Nothing))
        Assert.Equal(0, Registry.GetValue("HKEY_CURRENT_USER\" & InternetSettings & "Zones\2", "1001", Nothing))
        Assert.Equal(2, Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Ole", "LegacyImpersonationLevel", Nothing))
        Assert.Equal(1, Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USB", "DisableSelectiveSuspend", Nothing))

        ' Every step adds " - " plus its message and a newline, and the final EndsWith shows that
        ' "Installation Complete" is the last entry.
        Dim log = InstallLog()
        For Each line In {"UnPack Complete", "Alternatiff Installation Complete", "Registered the ActiveX control ocx file for Deposit Review/CheckDepositEnabler",
                          "ZipTrace Installation Complete", "Trusted Sites Complete", "ActiveX Settings Complete", "System Config Changes Complete", "CleanUp Complete"}
            Assert.Contains(" - " & line & Environment.NewLine, log)
        Next
        Assert.EndsWith(" - Installation Complete" & Environment.NewLine, log)
        ' The message doubles as the assertion text, so a failing step's exception text is shown
        ' when this check fails.
        Assert.True(String.IsNullOrEmpty(MainForm._ExceptionMessage), MainForm._ExceptionMessage)
        Assert.True(Forms.ReSt.Visible)
        ' After a finished install the button reads "Complete", and clicking it again must close
        ' and dispose the main window.
        Assert.Equal("Complete", main.InstallButton.Text)

        main.InstallButton.PerformClick()
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub InstallInAScannerVariantRunsRangerAndCopiesTheScannerSettings()
        LayInstallStandIns()
        ' Set before Show so that Load and the install both see CX30, which selects the Ranger
        ' installer and its scanner settings file.
        MainForm._ScannerType = "CX30"
        Forms.MainForm.Show()

        Forms.MainForm.InstallButton.PerformClick()

        Assert.Contains(Folder & "/C:/Quarevo/Ranger.exe /S", Calls())
        Assert.Equal(Global.FennoRix.My.Resources.DigitalCheck_TSSeries, File.ReadAllText("C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\DigitalCheck-TSSeries\DigitalCheck-TSSeries.ini"))
        Dim log = InstallLog()
        ' No uninstall folder exists in the fresh working folder, so the install doesn't go
        ' through the Ranger uninstall offer.
        Assert.DoesNotContain("Found Ranger Folder", log)
        Assert.Contains(" - Ranger Driver Installation Complete" & Environment.NewLine, log)
        Assert.EndsWith(" - Installation Complete" & Environment.NewLine, log)
    End Sub

    ''' <summary>
    ''' Nothing is laid here, so Ranger.exe is missing; the same failure text must reach the error
    ''' log, the ErrorMessage form and the install log, and the install still ends with a pointer to
    ''' the error log.
    ''' </summary>
    <Fact>
    Public Sub InstallReportsAMissingRangerInstaller()
        MainForm._ScannerType = "CX30"

        Forms.MainForm.Install()

        Assert.Contains("Ranger Driver Installation did NOT Complete!" & vbNewLine & "File Did Not Exist", ErrorLog())
        Assert.Contains("Ranger Driver Installation did NOT Complete!" & vbNewLine & "File Did Not Exist", Forms.ErrorMessage.ErrorText.Text)
        Assert.Contains(" - Ranger Driver Installation did NOT Complete - File Did Not Exist", InstallLog())
        Assert.Contains(" - Installation Complete - See Error Log for Exceptions", InstallLog())
    End Sub

    <Fact>
    Public Sub UnPackWritesEachScannerTypesOwnSettingsAndNoOthers()
        Dim resources = Global.FennoRix.My.Resources.ResourceManager
        ' Each value lists pairs in a flat array: even positions are settings file names, odd
        ' positions the resource holding that file's text; AdminNoScanner expects no file, and
        ' Elite expects two.
        Dim cases As New Dictionary(Of String, String()) From {
            {"AdminNoScanner", {}},
            {"CR135-CR190", {"Canon-CR135iCR190i.ini", "Canon_CR135iCR190i"}},
            {"CX30", {"DigitalCheck-TSSeries.ini", "DigitalCheck_TSSeries"}},
            {"Panini", {"Panini-VisionAPI.ini", "Panini_VisionAPI"}},
            {"Elite", {"Burroughs-SmartPVA.ini", "Burroughs_SmartPVA_Elite", "GenericOptions.ini", "GenericOptions_Elite"}},
            {"SmartSource", {"GenericOptions.ini", "GenericOptions_PVA"}}}
        Dim settings = {"Canon-CR135iCR190i.ini", "DigitalCheck-TSSeries.ini", "Panini-VisionAPI.ini", "Burroughs-SmartPVA.ini", "GenericOptions.ini"}

        ' All five settings files are deleted before each case, so a file left by the previous
        ' scanner type can't count as written.
        For Each scanner In cases
            For Each name In settings
                File.Delete("C:\Quarevo\" & name)
            Next
            MainForm._ScannerType = scanner.Key

            Forms.MainForm.UnPack()

            ' Keeps the even-indexed entries; for Elite that gives {"Burroughs-SmartPVA.ini",
            ' "GenericOptions.ini"}, which must also follow the order of the settings array,
            ' because the files found are listed in that order.
            Dim expected = scanner.Value.Where(Function(v, i) i Mod 2 = 0).ToArray()
            Assert.Equal(expected, settings.Where(Function(name) File.Exists("C:\Quarevo\" & name)).ToArray())
            For i = 0 To scanner.Value.Length - 1 Step 2
                Assert.Equal(resources.GetString(scanner.Value(i + 1)), File.ReadAllText("C:\Quarevo\" & scanner.Value(i)))
            Next
        Next
        ' Six scanner types are unpacked, and each UnPack must log its completion line exactly
        ' once.
        Assert.Equal(6, Count(InstallLog(), " - UnPack Complete"))
    End Sub

    <Fact>
    Public Sub CleanUpKeepsTheProgramsOwnExeAndDeletesTheRest()
        ' The kept name is the application title plus ".exe"; CleanUp must delete every other file
        ' in C:\Quarevo\.
        Dim ownExe = Global.FennoRix.My.MyProject.Application.Info.Title & ".exe"
        For Each name In {ownExe, "setup.dat", "SetupZiptrc.exe"}
            File.WriteAllText(Path.Combine("C:\Quarevo\", name), "")
        Next

        Forms.MainForm.CleanUp()

        Assert.Equal({ownExe}, Directory.GetFiles("C:\Quarevo\").Select(Function(f) Path.GetFileName(f)).ToArray())
        Assert.Contains(" - CleanUp Complete", InstallLog())
    End Sub

    <Fact>
    Public Sub RestartYesLogsAndRunsShutdown()
        Dim main = Forms.MainForm
        main.Show()
        Forms.ReSt.Show()

        ' Restarting logs first, then closes the main window and starts "shutdown -r", which
        ' resolves to stubs/bin through PATH.
        Forms.ReSt.RestartBtn.PerformClick()

        Assert.Contains(" - Computer was Restarted", InstallLog())
        Assert.True(main.IsDisposed)
        Dim waited = 0
        ' The shutdown start may be recorded after the click returns, so this polls every 100 ms
        ' for up to 5000 ms before asserting that it is the only call.
        While Calls().Length = 0 AndAlso waited < 5000
            Threading.Thread.Sleep(100)
            waited += 100
        End While
        Assert.Equal({Stubs & "/bin/shutdown -r"}, Calls())
    End Sub
End Class
