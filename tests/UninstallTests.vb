''' <summary>
''' Covers what happens when an earlier Ranger install is present: Uninstall offers the
''' RangerUninstall form, and its Yes and No buttons decide whether the old folders and log services
''' are removed before installing. Each UninstScripts family method must start its own uninstallers
''' in a fixed order, remove the Ranger folders and then run the install. Started programs are read
''' from stub-calls.log and compared in order up to the first call from stubs/bin.
''' </summary>
Public Class UninstallTests
    Inherits TestFolder

    ''' <summary>
    ''' The 64-bit path, which matches _RangerLocal when MainForm._Is64BitOperatingSystem() is true.
    ''' </summary>
    Private Const SilverBullet As String = "C:\Program Files (x86)\Silver Bullet Technology"
    ''' <summary>
    ''' The Ranger folder under _RangerLocal, the base against which the family scripts' relative
    ''' uninstaller names are expected.
    ''' </summary>
    Private Shared ReadOnly Ranger As String = Uninst._RangerLocal & "Ranger\"

    <Fact>
    Public Sub UninstallOffersRangerUninstallWhenTheSilverBulletFolderIsPresent()
        MainForm._ScannerType = "CX30"
        ' With this folder present, Uninstall must log the folder it found, show RangerUninstall
        ' and stop before unpacking.
        Directory.CreateDirectory(SilverBullet)

        Forms.MainForm.Uninstall()

        Assert.True(Forms.RangerUninstall.Visible)
        Dim log = InstallLog()
        Assert.Contains(" - Found Ranger Folder - " & SilverBullet, log)
        Assert.DoesNotContain("UnPack Complete", log)
    End Sub

    <Fact>
    Public Sub RangerUninstallYesStopsTheLogServicesDeletesTheSilverBulletFoldersThenInstalls()
        ' Each of the three folders gets a Ranger subfolder, and Yes must delete all three whole.
        Dim folders = {SilverBullet & "\", "C:\Program Files (x86)\Common Files\Silver Bullet Technology\", "C:\ProgramData\Silver Bullet Technology\"}
        For Each silver In folders
            Directory.CreateDirectory(Path.Combine(silver, "Ranger"))
        Next
        ' Copies of /bin/sleep named after the two log services and started for 60 seconds give
        ' running processes with those names; Yes must end both within one second each.
        Dim services = {"SBTLogServiceWindows", "SBTLogService"}.Select(Function(name)
                                                                       File.Copy("/bin/sleep", name)
                                                                       Return Process.Start(Path.Combine(Folder, name), "60")
                                                                   End Function).ToArray()
        Forms.RangerUninstall.Show()

        Forms.RangerUninstall.YesButton.PerformClick()

        Assert.All(services, Sub(service) Assert.True(service.WaitForExit(1000)))
        Assert.All(folders, Sub(silver) Assert.False(Directory.Exists(silver), silver))
        Dim log = InstallLog()
        ' Order matters: the admin attempt is logged first, then the uninstall completes, and only
        ' then does unpacking begin.
        Assert.True(log.IndexOf(" - Attempting Uninstall as Admin") < log.IndexOf(" - Uninstall Complete"))
        Assert.True(log.IndexOf(" - Uninstall Complete") < log.IndexOf(" - UnPack Complete"))
        Assert.Contains(" - Installation Complete", log)
    End Sub

    <Fact>
    Public Sub RangerUninstallNoLeavesTheFoldersAndInstalls()
        ' No must leave the folder in place and log that no uninstall was tried before the install
        ' unpacks.
        Directory.CreateDirectory(SilverBullet & "\")
        Forms.RangerUninstall.Show()

        Forms.RangerUninstall.NoButton.PerformClick()

        Assert.True(Directory.Exists(SilverBullet & "\"))
        Dim log = InstallLog()
        Assert.True(log.IndexOf(" - Uninstall Was Not Attempted") < log.IndexOf(" - UnPack Complete"))
        Assert.Contains(" - Installation Complete", log)
    End Sub

    <Fact>
    Public Sub EachFamilyRunsItsUninstallersThenRemovesRangerAndInstalls()
        ' Uninstallers started with UseShellExecute left True are looked for from the root.
        Dim families As New Dictionary(Of String, Action) From {
            {"_PVA", Sub()
                         ' Each entry lays runnable copies for one family, then calls that
                         ' family's UninstScripts method in the family's own working folder.
                         Lay(Ranger & "uninst_SmartSourcePVA.exe")
                         Lay("C:\SmartSource\UNWISE.exe")
                         Directory.CreateDirectory("C:\SmartSource\")
                         UninstScripts._PVA()
                     End Sub},
            {"_CR2555", Sub()
                            Lay(Ranger & "uninst_CR-25_CR-55.exe")
                            UninstScripts._CR2555()
                        End Sub},
            {"_CR5080", Sub()
                            Lay(Ranger & "Scanner Plug-ins\Canon-CR50CR80\Uninstaller.exe")
                            UninstScripts._CR5080()
                        End Sub},
            {"_CR180", Sub()
                           Lay(Ranger & "uninst_CR-180II.exe")
                           UninstScripts._CR180()
                       End Sub},
            {"_Edge", Sub()
                          Directory.CreateDirectory("C:\SmartSource Edge\")
                          Lay("C:\SmartSource Edge\unins000.exe")
                          Lay(Ranger & "Scanner Plug-ins\SS_Edge\Uninstaller.exe")
                          Lay(Ranger & "Ranger Uninstall.exe")
                          UninstScripts._Edge()
                      End Sub},
            {"_Edge, whose uninstaller removes its folder", Sub()
                                                              Directory.CreateDirectory("C:\SmartSource Edge\")
                                                              Lay("C:\SmartSource Edge\unins000.exe")
                                                              For Each name In {"C:\SmartSource Edge\unins000.exe", "C:/SmartSource Edge/unins000.exe"}
                                                                  File.WriteAllText(name, "#!/bin/sh" & vbLf & "rm -r 'C:\SmartSource Edge\'" & vbLf & ". '" & StandIn & "'" & vbLf)
                                                              Next
                                                              Lay(Ranger & "Ranger Uninstall.exe")
                                                              UninstScripts._Edge()
                                                          End Sub},
            {"_Micro", Sub()
                           Directory.CreateDirectory(Ranger)
                           Lay(Ranger & "Scanner Plug-ins\Unisys-SmartSourceMicroEX\Uninstaller.exe")
                           Lay(Ranger & "Ranger Uninstall.exe")
                           UninstScripts._Micro()
                       End Sub},
            {"_TSCX30", Sub()
                            Lay("C:\Program Files\TellerScan\Drivers\unins000.exe") ' its uninstaller has removed its folder
                            Lay(Ranger & "Scanner Plug-ins\DigitalCheck-TSSeries\Uninstaller.exe")
                            ' An empty file sits at the literal path and a runnable copy at the
                            ' root path, so the recorded call for this uninstaller is the root
                            ' path that a shell-started program gets.
                            File.WriteAllText(Ranger & "Ranger Uninstall.exe", "")
                            LayAtRoot(Ranger & "Ranger Uninstall.exe")
                            UninstScripts._TSCX30()
                        End Sub},
            {"_Epson", Sub()
                           Lay(Ranger & "Scanner Plug-ins\Epson-CaptureOne\Uninstaller.exe")
                           Lay(Ranger & "Ranger Uninstall.exe")
                           UninstScripts._Epson()
                       End Sub},
            {"_RDM", Sub()
                         Directory.CreateDirectory("C:\Program Files (x86)\RDM CORPORATION\")
                         ' An empty, non-runnable file that records no call; its folder must still
                         ' be gone after the run.
                         File.WriteAllText("C:\Program Files (x86)\RDM CORPORATION\CHECK IMAGING\Utils\UNWISE.exe", "")
                         Lay(Ranger & "Scanner Plug-ins\RDMScanner\Uninstaller.exe")
                         Lay(Ranger & "Ranger Uninstall.exe")
                         UninstScripts._RDM()
                     End Sub},
            {"_Excella", Sub()
                             Lay(Ranger & "uninst_Excella.exe")
                             UninstScripts._Excella()
                         End Sub},
            {"_MDX", Sub()
                         ' The capital-P path holds only an empty file, while the runnable copy
                         ' sits under "Scanner plug-ins"; the expected call uses the lowercase
                         ' path.
                         File.WriteAllText(Ranger & "Scanner Plug-ins\MagTek_MDX\Uninstaller.exe", "")
                         Lay(Ranger & "Scanner plug-ins\MagTek_MDX\Uninstaller.exe")
                         UninstScripts._MDX()
                     End Sub},
            {"_iFX", Sub()
                         Lay(Ranger & "Scanner Plug-ins\CumminsAllisoniFX\Uninstaller.exe")
                         UninstScripts._iFX()
                     End Sub}}
        ' Entries that start with "/" or "C:" are full paths; all others are relative to Ranger.
        Dim expected As New Dictionary(Of String, String()) From {
            {"_PVA", {"uninst_SmartSourcePVA.exe /S", "C:\SmartSource\UNWISE.exe /S"}},
            {"_CR2555", {"uninst_CR-25_CR-55.exe /S"}},
            {"_CR5080", {"Scanner Plug-ins\Canon-CR50CR80\Uninstaller.exe /S"}}, ' the shared rUninst keeps _CR2555's "/S"
            {"_CR180", {"uninst_CR-180II.exe /S"}},
            {"_Edge", {"C:\SmartSource Edge\unins000.exe /S", "Scanner Plug-ins\SS_Edge\Uninstaller.exe /S", "Ranger Uninstall.exe /S"}},
            {"_Edge, whose uninstaller removes its folder", {"C:\SmartSource Edge\unins000.exe /S", "Ranger Uninstall.exe /S"}},
            {"_Micro", {"Scanner Plug-ins\Unisys-SmartSourceMicroEX\Uninstaller.exe /S", "Ranger Uninstall.exe /S"}},
            {"_TSCX30", {"C:\Program Files\TellerScan\Drivers\unins000.exe /S", "Scanner Plug-ins\DigitalCheck-TSSeries\Uninstaller.exe /S", "/Program Files (x86)/Silver Bullet Technology/Ranger/Ranger Uninstall.exe /S"}},
            {"_Epson", {"Scanner Plug-ins\Epson-CaptureOne\Uninstaller.exe /S", "Ranger Uninstall.exe /S"}},
            {"_RDM", {"Scanner Plug-ins\RDMScanner\Uninstaller.exe /S", "Ranger Uninstall.exe /S"}},
            {"_Excella", {"uninst_Excella.exe /S"}},
            {"_MDX", {"Scanner plug-ins\MagTek_MDX\Uninstaller.exe /S"}},
            {"_iFX", {"Scanner Plug-ins\CumminsAllisoniFX\Uninstaller.exe /S"}}}

        For Each family In families
            ' Each family runs in its own folder under Folder, so files and calls from one family
            ' can't leak into the next, and Dispose removes them all.
            Dim familyFolder = Path.Combine(Folder, family.Key)
            UseFolder(familyFolder)
            ' Created up front so the checks below prove the family removed them.
            Directory.CreateDirectory(Uninst._RangerLocal)
            Directory.CreateDirectory("C:\ProgramData\Silver Bullet Technology\")

            family.Value.Invoke()

            ' TakeWhile stops at the first call from stubs/bin, where the install begins, and
            ' stripping the family folder turns "<familyFolder>/C:/..." back into "C:/...".
            Dim started = Calls().TakeWhile(Function(line) Not line.StartsWith(Stubs)).Select(Function(line) line.Replace(familyFolder & "/", "")).ToArray()
            ' For example, "uninst_CR-25_CR-55.exe /S" gets the Ranger folder prepended, and every
            ' backslash becomes a slash to match the recorded form.
            Dim wanted = expected(family.Key).Select(Function(program) If(program.StartsWith("/") OrElse program.StartsWith("C:"), program, Ranger & program).Replace("\", "/")).ToArray()
            Assert.Equal(wanted, started)
            Assert.False(Directory.Exists(Uninst._RangerLocal), family.Key)
            Assert.False(Directory.Exists("C:\ProgramData\Silver Bullet Technology\"), family.Key)
            Assert.Contains(" - Installation Complete", InstallLog())
        Next
        Assert.False(Directory.Exists("C:\SmartSource\"))
        Assert.False(Directory.Exists("C:\Program Files (x86)\RDM CORPORATION\"))
    End Sub

    <Fact>
    Public Sub OtherInstallsWhenTheRangerFolderIsAlreadyGone()
        ' No Ranger folder exists, so Other must skip the removal step and still finish the
        ' install.
        UninstScripts.Other()

        Dim log = InstallLog()
        Assert.DoesNotContain("Removing Silver Bullet Technology", log)
        Assert.Contains(" - Installation Complete", log)
    End Sub
End Class
