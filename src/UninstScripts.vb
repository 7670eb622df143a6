''' <summary>
''' Removes scanner driver packages, with one shared method per device family: each runs that
''' package's own uninstallers silently and then deletes its folders. Most entry points call
''' Uninst.Close(), log through MainForm._AddToLog and build paths from Uninst._RangerLocal. They
''' run whichever uninstallers exist one after another, each waited on with WaitForExit, and most
''' finish in Other, which deletes the remaining folders and calls MainForm.Install. Several entry
''' points set only FileName on the shared rUninst process, and MainUninst then fills in the rest of
''' StartInfo and starts it, so FileName must be set before MainUninst is called. Each method
''' catches its own errors and reports them with a message box, through ErrorMessage.UpdateErrors,
''' or both.
''' </summary>
Public Class UninstScripts
    ''' <summary>
    ''' Shared by every method and never reset, so any StartInfo value an earlier call set
    ''' (Arguments, Verb, window flags) stays in place for the next caller that assigns only
    ''' FileName. Methods that need a second process declare a local Process instead.
    ''' </summary>
    Public Shared rUninst As New Process

    ''' <summary>
    ''' Unlike most entry points, this one runs no uninstaller and never calls Other, so
    ''' MainForm.Install is not reached from here. Directory.Delete throws if _RangerLocal does not
    ''' exist; that skips the vendor folder step and goes straight to the message box.
    ''' </summary>
    Public Shared Sub _Panini()
        Try

            Uninst.Close()
            Threading.Thread.Sleep(3000)
            MainForm._AddToLog("Uninstalling Panini drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            IO.Directory.Delete(RangerLocal, True)

            Dim PaniniFolder As String
            ' Example: on a 64-bit OS the folder is the vendor subfolder of C:\Program Files
            ' (x86)\, otherwise of C:\Program Files\. The DirectoryExists check below makes a
            ' missing folder a no-op.
            If MainForm._Is64BitOperatingSystem() Then
                PaniniFolder = "C:\Program Files (x86)\Panini\"
            Else
                PaniniFolder = "C:\Program Files\Panini\"
            End If

            If My.Computer.FileSystem.DirectoryExists(PaniniFolder) Then
                IO.Directory.Delete(PaniniFolder, True)
            End If

        Catch ex As Exception
            MsgBox(ex.Message & " - " & ex.Source)
        End Try

    End Sub


    ''' <summary>
    ''' The two checks are independent. The first removes the whole _RangerLocal tree by moving it
    ''' aside and deleting it. The second runs two silent uninstallers in sequence. Both end in
    ''' Other, which leads to MainForm.Install.
    ''' </summary>
    Public Shared Sub _PVA()
        Try
            Uninst.Close()
            MainForm._AddToLog("Uninstalling Smartource PVA and SmartSource Elite drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            ' Paths are formed by direct concatenation, so _RangerLocal has to end with a
            ' backslash for "Ranger\..." to land inside it.
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Scanner Plug-ins\Burroughs-SmartPVA\Uninstaller.exe") Then
                ' Directory.Move throws IOException when C:\ToBeDeleted already exists; the catch
                ' then runs and nothing is removed. After a successful move the original
                ' _RangerLocal path is gone, so the second check below finds nothing and Other
                ' runs once.
                IO.Directory.Move(RangerLocal, "C:\ToBeDeleted\")
                Threading.Thread.Sleep(1000)
                IO.Directory.Delete("C:\ToBeDeleted", True)
                Other()
            End If
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\uninst_SmartSourcePVA.exe") Then
                ' This local rUninst hides the shared field, so nothing set in this method carries
                ' over to the other methods.
                Dim rUninst As New Process
                Dim rUninst2 As New Process
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\uninst_SmartSourcePVA.exe"
                rUninst.StartInfo.Arguments = "/S"
                rUninst.StartInfo.Verb = "runas"
                rUninst.StartInfo.UseShellExecute = False
                rUninst.StartInfo.RedirectStandardInput = False
                rUninst.StartInfo.RedirectStandardOutput = False
                rUninst.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst.StartInfo.CreateNoWindow = True
                rUninst.Start()
                rUninst.WaitForExit()
                ' The second uninstaller starts only after the first has exited. C:\SmartSource is
                ' deleted only when that second uninstaller is found, while Other runs either way
                ' once the first has finished.
                If My.Computer.FileSystem.FileExists("C:\SmartSource\UNWISE.exe") Then
                    rUninst2.StartInfo.FileName = "C:\SmartSource\UNWISE.exe"
                    rUninst2.StartInfo.Arguments = "/S"
                    rUninst2.StartInfo.Verb = "runas"
                    rUninst2.StartInfo.UseShellExecute = False
                    rUninst2.StartInfo.RedirectStandardInput = False
                    rUninst2.StartInfo.RedirectStandardOutput = False
                    rUninst2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    rUninst2.StartInfo.CreateNoWindow = True
                    rUninst2.Start()
                    rUninst2.WaitForExit()
                    If My.Computer.FileSystem.DirectoryExists("C:\SmartSource\") Then
                        My.Computer.FileSystem.DeleteDirectory("C:\SmartSource\", FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If
                End If
                Other()
            End If

        Catch
            ErrorMessage.UpdateErrors()
        End Try
    End Sub

    ''' <summary>
    ''' Only FileName is set here. MainUninst supplies the silent argument and window settings,
    ''' starts the process and continues to Other. When the uninstaller file is absent nothing runs,
    ''' and neither Other nor MainForm.Install is reached.
    ''' </summary>
    Public Shared Sub _CR2555()
        Try
            Uninst.Close()
            MainForm._AddToLog("Uninstalling CR25 CR55 drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\uninst_CR-25_CR-55.exe") Then

                rUninst.StartInfo.FileName = RangerLocal & "Ranger\uninst_CR-25_CR-55.exe"
                MainUninst()
            End If

        Catch
            ErrorMessage.UpdateErrors()
        End Try
    End Sub

    ''' <summary>
    ''' Arguments, WindowStyle and CreateNoWindow are not assigned here. The shared process keeps
    ''' whatever an earlier call in this session left in them, or their defaults if none has run.
    ''' Other runs only when the plug-in uninstaller exists.
    ''' </summary>
    Public Shared Sub _CR5080()
        Try
            Uninst.Close()
            MainForm._AddToLog("Uninstalling CR50 CR80 drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Scanner Plug-ins\Canon-CR50CR80\Uninstaller.exe") Then
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\Scanner Plug-ins\Canon-CR50CR80\Uninstaller.exe"
                rUninst.StartInfo.Verb = "runas"
                rUninst.StartInfo.UseShellExecute = False
                rUninst.StartInfo.RedirectStandardInput = False
                rUninst.StartInfo.RedirectStandardOutput = False
                rUninst.Start()
                rUninst.WaitForExit()
                MainForm._AddToLog("Main uninstallation complete")
                Other()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Ends without calling Other but repeats its two directory deletions inline. A blocking
    ''' message box follows, so MainForm.Install runs only after the user dismisses it, and it runs
    ''' even when neither uninstaller was found.
    ''' </summary>
    Public Shared Sub _CR190()
        Dim rUninst2 As New Process
        Try
            Uninst.Close()
            MainForm._AddToLog("Uninstalling CR135 CR190 drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            ' If both uninstallers exist, the uninst_CR-135i_CR-190i.exe path is the one used,
            ' because it is assigned last. If neither exists, none is started.
            rUninst.StartInfo.FileName = ""
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Scanner Plug-ins\Canon-CR135iCR190i\Uninstaller.exe") Then
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\Scanner Plug-ins\Canon-CR135iCR190i\Uninstaller.exe"
            End If
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\uninst_CR-135i_CR-190i.exe") Then
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\uninst_CR-135i_CR-190i.exe"
            End If
            rUninst.StartInfo.Verb = "runas"
            rUninst.StartInfo.UseShellExecute = False
            rUninst.StartInfo.RedirectStandardInput = False
            rUninst.StartInfo.RedirectStandardOutput = False
            rUninst.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            rUninst.StartInfo.CreateNoWindow = True
            ' The empty-string reset above is what makes this test work. Without it, the shared
            ' process would keep a FileName from an earlier method and run that uninstaller again.
            If rUninst.StartInfo.FileName <> "" Then
                rUninst.Start()
                rUninst.WaitForExit()
            End If
            ' UseShellExecute is left at its .NET Framework default of True for this process,
            ' unlike the one above. It is started only when it exists.
            rUninst2.StartInfo.FileName = RangerLocal & "Ranger\Ranger Uninstall.exe"
            rUninst2.StartInfo.Arguments = "/S"
            rUninst2.StartInfo.Verb = "runas"
            rUninst2.StartInfo.RedirectStandardInput = False
            rUninst2.StartInfo.RedirectStandardOutput = False
            rUninst2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            rUninst2.StartInfo.CreateNoWindow = True
            If My.Computer.FileSystem.FileExists(rUninst2.StartInfo.FileName) Then
                rUninst2.Start()
                rUninst2.WaitForExit()
            End If
            MainForm._AddToLog("CR190 uninstallation complete")

            ' FileSystem.DeleteDirectory is used here where Other uses IO.Directory.Delete; both
            ' remove the whole tree. Any failure jumps to the catch and skips the remaining steps,
            ' MainForm.Install included.
            If My.Computer.FileSystem.DirectoryExists(Uninst._RangerLocal) Then
                MainForm._AddToLog("Removing Silver Bullet Technology directory from Program Files")
                My.Computer.FileSystem.DeleteDirectory(Uninst._RangerLocal, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If

            If My.Computer.FileSystem.DirectoryExists("C:\ProgramData\Silver Bullet Technology\") Then
                MainForm._AddToLog("Removing Silver Bullet Technology from C:\ProgramData\")
                My.Computer.FileSystem.DeleteDirectory("C:\ProgramData\Silver Bullet Technology\", FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
            MsgBox("testing pause, remove when done")
            MainForm.Install()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Same shape as _CR2555: only FileName is set, then MainUninst continues to Other. Nothing
    ''' happens when the file is absent.
    ''' </summary>
    Public Shared Sub _CR180()
        Try
            Uninst.Close()
            MainForm._AddToLog("Uninstalling CR180 drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\uninst_CR-180II.exe") Then
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\uninst_CR-180II.exe"
                MainUninst()
            End If

        Catch
            ErrorMessage.UpdateErrors()
        End Try

    End Sub


    ''' <summary>
    ''' Up to three uninstallers run in order: unins000.exe from the standalone Edge folder, the
    ''' plug-in uninstaller, then Ranger Uninstall.exe. Only the last one gates Other, so without
    ''' Ranger Uninstall.exe the folders stay and MainForm.Install is not called, even if the
    ''' earlier uninstallers ran.
    ''' </summary>
    Public Shared Sub _Edge()
        Try

            Uninst.Close()
            MainForm._AddToLog("Uninstalling SmartSource Edge drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            ' Inno-style unins000.exe is run only when the Edge folder exists. The folder is then
            ' deleted if the uninstaller left it.
            If My.Computer.FileSystem.DirectoryExists("C:\SmartSource Edge\") Then
                ' Two locals named rUninst2 appear in this method, each scoped to its own If
                ' block, so they do not clash.
                Dim rUninst2 As New Process
                rUninst2.StartInfo.FileName = "C:\SmartSource Edge\unins000.exe"
                rUninst2.StartInfo.Arguments = "/S"
                rUninst2.StartInfo.Verb = "runas"
                rUninst2.StartInfo.UseShellExecute = False
                rUninst2.StartInfo.RedirectStandardInput = False
                rUninst2.StartInfo.RedirectStandardOutput = False
                rUninst2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst2.StartInfo.CreateNoWindow = True
                ' Start throws if unins000.exe is missing while the folder exists. The catch then
                ' skips every later step in this method.
                rUninst2.Start()
                rUninst2.WaitForExit()
                If My.Computer.FileSystem.DirectoryExists("C:\SmartSource Edge\") Then
                    IO.Directory.Delete("C:\SmartSource Edge\", True)
                End If
            End If

            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Scanner Plug-ins\SS_Edge\Uninstaller.exe") Then
                ' Every StartInfo field this launch relies on is assigned, overwriting whatever
                ' earlier calls left on the shared process.
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\Scanner Plug-ins\SS_Edge\Uninstaller.exe"
                rUninst.StartInfo.Arguments = "/S"
                rUninst.StartInfo.Verb = "runas"
                rUninst.StartInfo.UseShellExecute = False
                rUninst.StartInfo.RedirectStandardInput = False
                rUninst.StartInfo.RedirectStandardOutput = False
                rUninst.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst.StartInfo.CreateNoWindow = True
                rUninst.Start()
                rUninst.WaitForExit()
            End If

            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Ranger Uninstall.exe") Then
                Dim rUninst2 As New Process
                rUninst2.StartInfo.FileName = RangerLocal & "Ranger\Ranger Uninstall.exe"
                rUninst2.StartInfo.Arguments = "/S"
                rUninst2.StartInfo.Verb = "runas"
                rUninst2.StartInfo.UseShellExecute = False
                rUninst2.StartInfo.RedirectStandardInput = False
                rUninst2.StartInfo.RedirectStandardOutput = False
                rUninst2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst2.StartInfo.CreateNoWindow = True
                rUninst2.Start()
                rUninst2.WaitForExit()
                Other()
            End If
        Catch
            ErrorMessage.UpdateErrors()
        End Try

    End Sub

    ''' <summary>
    ''' The plug-in uninstaller step and the Ranger\ folder step are independent of each other;
    ''' whether Other runs depends only on the folder.
    ''' </summary>
    Public Shared Sub _Micro()
        Try
            Uninst.Close()
            MainForm._AddToLog("Uninstalling SmartSource Micro drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Scanner Plug-ins\Unisys-SmartSourceMicroEX\Uninstaller.exe") Then
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\Scanner Plug-ins\Unisys-SmartSourceMicroEX\Uninstaller.exe"
                rUninst.StartInfo.Arguments = "/S"
                rUninst.StartInfo.Verb = "runas"
                rUninst.StartInfo.UseShellExecute = False
                rUninst.StartInfo.RedirectStandardInput = False
                rUninst.StartInfo.RedirectStandardOutput = False
                rUninst.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst.StartInfo.CreateNoWindow = True
                rUninst.Start()
                rUninst.WaitForExit()
            End If
            ' This checks for the Ranger folder, not for the uninstaller file inside it. Other
            ' runs only when the folder exists; Ranger Uninstall.exe only when it exists.
            If My.Computer.FileSystem.DirectoryExists(RangerLocal & "Ranger\") Then
                Dim rUninst2 As New Process
                rUninst2.StartInfo.FileName = RangerLocal & "Ranger\Ranger Uninstall.exe"
                rUninst2.StartInfo.Arguments = "/S"
                rUninst2.StartInfo.Verb = "runas"
                rUninst2.StartInfo.UseShellExecute = False
                rUninst2.StartInfo.RedirectStandardInput = False
                rUninst2.StartInfo.RedirectStandardOutput = False
                rUninst2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst2.StartInfo.CreateNoWindow = True
                If My.Computer.FileSystem.FileExists(rUninst2.StartInfo.FileName) Then
                    rUninst2.Start()
                    rUninst2.WaitForExit()
                End If
                Other()
            End If
        Catch
            ErrorMessage.UpdateErrors()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike _Edge and _Micro, this calls Other unconditionally at the end. The folders are
    ''' removed and MainForm.Install runs even when no uninstaller was found.
    ''' </summary>
    Public Shared Sub _TSCX30()
        Try
            Uninst.Close()
            MainForm._AddToLog("Uninstalling CX30 and TS Series drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists("C:\Program Files\TellerScan\Drivers\unins000.exe") Then
                Dim rUninst2 As New Process
                rUninst2.StartInfo.FileName = "C:\Program Files\TellerScan\Drivers\unins000.exe"
                rUninst2.StartInfo.Arguments = "/S"
                rUninst2.StartInfo.Verb = "runas"
                rUninst2.StartInfo.UseShellExecute = False
                rUninst2.StartInfo.RedirectStandardInput = False
                rUninst2.StartInfo.RedirectStandardOutput = False
                rUninst2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst2.StartInfo.CreateNoWindow = True
                ' The folder check below runs only after WaitForExit returns, so the uninstaller
                ' has finished before its folder is removed.
                rUninst2.Start()
                rUninst2.WaitForExit()
                ' Windows paths are case-insensitive, so "TellerSCan" names the same folder as the
                ' "TellerScan" checked above. The uninstaller may already have removed it.
                If My.Computer.FileSystem.DirectoryExists("C:\Program Files\TellerSCan\") Then
                    My.Computer.FileSystem.DeleteDirectory("C:\Program Files\TellerSCan\", FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If
            End If
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Scanner Plug-ins\DigitalCheck-TSSeries\Uninstaller.exe") Then
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\Scanner Plug-ins\DigitalCheck-TSSeries\Uninstaller.exe"
                rUninst.StartInfo.Arguments = "/S"
                rUninst.StartInfo.Verb = "runas"
                rUninst.StartInfo.UseShellExecute = False
                rUninst.StartInfo.RedirectStandardInput = False
                rUninst.StartInfo.RedirectStandardOutput = False
                rUninst.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst.StartInfo.CreateNoWindow = True
                rUninst.Start()
                rUninst.WaitForExit()
                MainForm._AddToLog("Main uninstallation complete")
            End If

            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Ranger Uninstall.exe") Then
                ' UseShellExecute is not set on this process, so it keeps its default of True and
                ' the "runas" verb goes through the shell.
                Dim rUninst2 As New Process
                rUninst2.StartInfo.FileName = RangerLocal & "Ranger\Ranger Uninstall.exe"
                rUninst2.StartInfo.Arguments = "/S"
                rUninst2.StartInfo.Verb = "runas"
                rUninst2.StartInfo.RedirectStandardInput = False
                rUninst2.StartInfo.RedirectStandardOutput = False
                rUninst2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst2.StartInfo.CreateNoWindow = True
                rUninst2.Start()
                rUninst2.WaitForExit()
            End If
            Other()
        Catch
            ErrorMessage.UpdateErrors()
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the second half of _TSCX30: the plug-in uninstaller, then Ranger
    ''' Uninstall.exe, then Other unconditionally.
    ''' </summary>
    Public Shared Sub _Epson()
        Try

            Uninst.Close()
            MainForm._AddToLog("Uninstalling Epson CaptureOne drivers")
            Dim RangerLocal As String
            RangerLocal = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Scanner Plug-ins\Epson-CaptureOne\Uninstaller.exe") Then
                rUninst.StartInfo.FileName = RangerLocal & "Ranger\Scanner Plug-ins\Epson-CaptureOne\Uninstaller.exe"
                rUninst.StartInfo.Arguments = "/S"
                rUninst.StartInfo.Verb = "runas"
                rUninst.StartInfo.UseShellExecute = False
                rUninst.StartInfo.RedirectStandardInput = False
                rUninst.StartInfo.RedirectStandardOutput = False
                rUninst.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst.StartInfo.CreateNoWindow = True
                rUninst.Start()
                rUninst.WaitForExit()
                MainForm._AddToLog("Main uninstallation complete")
            End If
            If My.Computer.FileSystem.FileExists(RangerLocal & "Ranger\Ranger Uninstall.exe") Then
                Dim rUninst2 As New Process
                rUninst2.StartInfo.FileName = RangerLocal & "Ranger\Ranger Uninstall.exe"
                rUninst2.StartInfo.Arguments = "/S"
                rUninst2.StartInfo.Verb = "runas"
                rUninst2.StartInfo.UseShellExecute = False
                rUninst2.StartInfo.RedirectStandardInput = False
                rUninst2.StartInfo.RedirectStandardOutput = False
                rUninst2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst2.StartInfo.CreateNoWindow = True
                rUninst2.Start()
                rUninst2.WaitForExit()
            End If
            Other()
        Catch
            ErrorMessage.UpdateErrors()
        End Try

    End Sub

    ''' <summary>
    ''' Removes the vendor program folder directly instead of running its uninstaller. It then runs
    ''' the two Ranger uninstallers in order and always ends in Other. Errors go to a message box
    ''' rather than to ErrorMessage.
    ''' </summary>
    Public Shared Sub _RDM()
        Try
            Dim RDMFolder As String = Nothing
            Uninst.Close()
            MainForm._AddToLog("Uninstalling RDM EC7000 and UEC7000 drivers")
            Dim RangerLoc As String
            RangerLoc = Uninst._RangerLocal
            Dim UNWISELOC As String
            If MainForm._Is64BitOperatingSystem() Then
                UNWISELOC = "C:\Program Files (x86)\RDM CORPORATION\CHECK IMAGING\Utils\UNWISE.exe"
                RDMFolder = "C:\Program Files (x86)\RDM CORPORATION\"
            Else
                UNWISELOC = "C:\Program Files\RDM CORPORATION\CHECK IMAGING\Utils\UNWISE.exe"
                RDMFolder = "C:\Program Files\RDM CORPORATION\"
            End If
            ' UNWISE.exe serves only as a marker that the package is installed and is never
            ' started. Example: on a 64-bit OS the marker is checked under C:\Program Files
            ' (x86)\, and the top folder that holds CHECK IMAGING is deleted with everything in
            ' it.
            If My.Computer.FileSystem.FileExists(UNWISELOC) Then
                MainForm._AddToLog("Uninstalling RDM driver components.")
                IO.Directory.Delete(RDMFolder, True)
            End If

            ' Runs whether or not the folder above was found, since the Ranger plug-in is checked
            ' on its own.
            If My.Computer.FileSystem.FileExists(RangerLoc & "Ranger\Scanner Plug-ins\RDMScanner\Uninstaller.exe") Then
                rUninst.StartInfo.FileName = RangerLoc & "Ranger\Scanner Plug-ins\RDMScanner\Uninstaller.exe"
                rUninst.StartInfo.Arguments = "/S"
                rUninst.StartInfo.Verb = "runas"
                rUninst.StartInfo.UseShellExecute = False
                rUninst.StartInfo.RedirectStandardInput = False
                rUninst.StartInfo.RedirectStandardOutput = False
                rUninst.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst.StartInfo.CreateNoWindow = True
                rUninst.Start()
                rUninst.WaitForExit()
            End If

            If My.Computer.FileSystem.FileExists(RangerLoc & "Ranger\Ranger Uninstall.exe") Then
                Dim rUninst3 As New Process
                rUninst3.StartInfo.FileName = RangerLoc & "Ranger\Ranger Uninstall.exe"
                rUninst3.StartInfo.Arguments = "/S"
                rUninst3.StartInfo.Verb = "runas"
                rUninst3.StartInfo.UseShellExecute = False
                rUninst3.StartInfo.RedirectStandardInput = False
                rUninst3.StartInfo.RedirectStandardOutput = False
                rUninst3.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                rUninst3.StartInfo.CreateNoWindow = True
                rUninst3.Start()
                rUninst3.WaitForExit()
            End If
            Other()

        Catch ex As Exception
            MsgBox(ex.Message & " - " & ex.Source)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike most entry points, this does not call Uninst.Close(). It logs only when the
    ''' uninstaller is found, and when it is absent nothing happens at all. _MDX and _iFX follow the
    ''' same pattern.
    ''' </summary>
    Public Shared Sub _Excella()
        Try
            Dim RangerLoc As String
            RangerLoc = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists(RangerLoc & "Ranger\uninst_Excella.exe") Then
                MainForm._AddToLog("Uninstalling MagTek Excella drivers")

                rUninst.StartInfo.FileName = RangerLoc & "Ranger\uninst_Excella.exe"
                MainUninst()
            End If
        Catch
            ErrorMessage.UpdateErrors()
        End Try
    End Sub

    Public Shared Sub _MDX()
        Try
            Dim RangerLoc As String
            RangerLoc = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists(RangerLoc & "Ranger\Scanner Plug-ins\MagTek_MDX\Uninstaller.exe") Then
                MainForm._AddToLog("Uninstalling MagTek MDX drivers")

                ' The folder segment is spelled "plug-ins" here and "Plug-ins" in the check above.
                ' Windows paths are case-insensitive, so both name the same file.
                rUninst.StartInfo.FileName = RangerLoc & "Ranger\Scanner plug-ins\MagTek_MDX\Uninstaller.exe"
                MainUninst()
            End If
        Catch
            ErrorMessage.UpdateErrors()
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as _Excella: a single existence check, then FileName plus MainUninst, which
    ''' leads on to Other.
    ''' </summary>
    Public Shared Sub _iFX()
        Try
            Dim RangerLoc As String
            RangerLoc = Uninst._RangerLocal
            If My.Computer.FileSystem.FileExists(RangerLoc & "Ranger\Scanner Plug-ins\CumminsAllisoniFX\Uninstaller.exe") Then
                MainForm._AddToLog("Uninstalling Cummins-Allison iFX drivers")

                rUninst.StartInfo.FileName = RangerLoc & "Ranger\Scanner Plug-ins\CumminsAllisoniFX\Uninstaller.exe"
                MainUninst()
            End If
        Catch
            ErrorMessage.UpdateErrors()
        End Try

    End Sub

    ''' <summary>
    ''' Precondition: rUninst.StartInfo.FileName must already name the uninstaller, since callers
    ''' set nothing else. With UseShellExecute False the process is created directly and Verb is not
    ''' consulted. WaitForExit has no timeout, so the calling thread blocks until the uninstaller
    ''' exits.
    ''' </summary>
    Public Shared Sub MainUninst()
        Try

            rUninst.StartInfo.Arguments = "/S"
            rUninst.StartInfo.Verb = "runas"
            rUninst.StartInfo.UseShellExecute = False
            rUninst.StartInfo.RedirectStandardInput = False
            rUninst.StartInfo.RedirectStandardOutput = False
            rUninst.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            rUninst.StartInfo.CreateNoWindow = True
            rUninst.Start()
            rUninst.WaitForExit()
            MainForm._AddToLog("Main uninstallation complete")
            ' Other catches its own exceptions, so the catch below sees only failures from
            ' starting or waiting on the process. In that case both the log line and Other are
            ' skipped.
            Other()
        Catch
            ErrorMessage.UpdateErrors()
        End Try
    End Sub

    ''' <summary>
    ''' Final cleanup for most entry points: deletes the _RangerLocal tree and the vendor folder
    ''' under C:\ProgramData, then hands control to MainForm.Install. Each deletion is skipped when
    ''' its folder is absent, so a second call finds nothing to delete.
    ''' </summary>
    Public Shared Sub Other()
        Try
            If My.Computer.FileSystem.DirectoryExists(Uninst._RangerLocal) Then
                MainForm._AddToLog("Removing Silver Bullet Technology directory from Program Files")
                IO.Directory.Delete(Uninst._RangerLocal, True)
            End If

            If My.Computer.FileSystem.DirectoryExists("C:\ProgramData\Silver Bullet Technology\") Then
                MainForm._AddToLog("Removing Silver Bullet Technology from C:\ProgramData\")
                IO.Directory.Delete("C:\ProgramData\Silver Bullet Technology\", True)
            End If
            ' Reached only if both deletions succeed. An exception from either skips installation;
            ' its message is shown in a message box and then ErrorMessage.UpdateErrors is called.
            MainForm.Install()
        Catch ex As Exception
            MsgBox(ex.Message)
            ErrorMessage.UpdateErrors()
        End Try
    End Sub

End Class
