Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports System.IO

''' <summary>
''' Main installer window. Each step of Install catches its own exceptions and appends a description
''' to the shared _ExceptionMessage. A failed step therefore never stops the steps after it. At the
''' end, an empty _ExceptionMessage means success and anything else means "complete with
''' exceptions". All state lives in Shared fields, so the logging helpers can be called without a
''' form instance and their once-only flags last for the whole process.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' Selects which scanner files UnPack writes and RangerFiles copies, and whether Install runs
    ''' the driver steps. The shown code only reads it, so the default "AdminNoScanner" skips every
    ''' scanner-specific branch.
    ''' </summary>
    Public Shared _ScannerType As String = "AdminNoScanner"
    ''' <summary>
    ''' Holds the entry assembly's name, not a version number, and MainForm_Load shows it in
    ''' RangerLabel.
    ''' </summary>
    Public Shared Version As String = System.Reflection.Assembly.GetEntryAssembly.GetName.Name
    ''' <summary>
    ''' Set once in MainForm_Load. Both log headers copy it, so a log written before the form loads
    ''' would show an empty line here.
    ''' </summary>
    Public Shared _OSSupport As String
    Public Shared _AdminRights As String
    ''' <summary>
    ''' Accumulates every failure text for the whole run. It starts as Nothing, and VB treats
    ''' Nothing as equal to "", so the test in Install reports success when no step appended
    ''' anything.
    ''' </summary>
    Public Shared _ExceptionMessage As String
    Public Shared _Installer As String = "C:\Quarevo\Ranger.exe"
    Public Shared _UninstallPath As String = "\Ranger\Ranger Uninstall.exe"
    ''' <summary>
    ''' Set at the start of Install so that a later click on InstallButton closes the form instead
    ''' of starting a second run.
    ''' </summary>
    Public Shared _InstallStarted As Boolean = False
    ''' <summary>
    ''' Makes _AddToLog write its header block once per process, not once per daily file. A run that
    ''' crosses midnight starts the new day's file without a header.
    ''' </summary>
    Public Shared _LogStarted As Boolean = False
    Public Shared _ErrorLogStarted As Boolean = False
    ''' <summary>
    ''' Guards _AddToErrorLog so that an error-log write failure is added to _ExceptionMessage only
    ''' once, however many writes fail afterwards.
    ''' </summary>
    Public Shared _ErrorLogError As Boolean = False
    ''' <summary>
    ''' Counts CleanUp retries across all calls and is never reset, so the whole process gets at
    ''' most two retries.
    ''' </summary>
    Public Shared _CleanUpCount As Integer = 0

    ''' <summary>
    ''' Tells 64-bit from 32-bit Windows by the path SpecialFolder.SystemX86 resolves to. For
    ''' example, "C:\Windows\SysWOW64" upper-cases to a string without "SYSTEM32", so it returns
    ''' True; on 32-bit Windows the same folder is System32, so it returns False. ATiff, ZipTrc and
    ''' Uninstall use it to choose between "Program Files (x86)" and "Program Files".
    ''' </summary>
    Public Shared Function _Is64BitOperatingSystem() As Boolean
        If Not Environment.GetFolderPath(Environment.SpecialFolder.SystemX86).ToUpper().Contains("SYSTEM32") Then
            Return True    ' 64-bit operating system
        Else
            Return False    ' 32-bit operating system
        End If
    End Function

    ''' <summary>
    ''' Writes the embedded resources into the staging folder that the later steps run their
    ''' executables from, so Install must call it first. WriteAllBytes and WriteAllText overwrite
    ''' files left from an earlier run.
    ''' </summary>
    Public Sub UnPack()

        Try

            If Not System.IO.Directory.Exists("C:\Quarevo") Then
                System.IO.Directory.CreateDirectory("C:\Quarevo")
            End If

            File.WriteAllBytes("C:\Quarevo\Quarevo_WebCaptureLink_SCO1.exe", My.Resources.Quarevo_WebCaptureLink_SCO1)
            File.WriteAllBytes("C:\Quarevo\setup.dat", My.Resources.setup)
            File.WriteAllBytes("C:\Quarevo\Quarevo_SupportPortal.exe", My.Resources.Quarevo_SupportPortal)
            File.WriteAllBytes("C:\Quarevo\SetupZiptrc.exe", My.Resources.SetupZiptrc)
            File.WriteAllBytes("C:\Quarevo\ImageCopy.exe", My.Resources.ImageCopy)

            ' The five scanner branches here must stay in step with RangerFiles, which copies
            ' exactly these file names out of the staging folder. A type listed in one method but
            ' not the other makes File.Copy throw there.
            If _ScannerType = "CR135-CR190" Then
                Dim FilePath1 As String = "C:\Quarevo\Canon-CR135iCR190i.ini"
                Dim Text1 As String = My.Resources.Canon_CR135iCR190i
                System.IO.File.WriteAllText(FilePath1, Text1)
            End If

            If _ScannerType = "CX30" Then
                Dim FilePath1 As String = "C:\Quarevo\DigitalCheck-TSSeries.ini"
                Dim Text1 As String = My.Resources.DigitalCheck_TSSeries
                System.IO.File.WriteAllText(FilePath1, Text1)
            End If

            If _ScannerType = "Panini" Then
                Dim FilePath1 As String = "C:\Quarevo\Panini-VisionAPI.ini"
                Dim Text1 As String = My.Resources.Panini_VisionAPI
                System.IO.File.WriteAllText(FilePath1, Text1)
            End If

            ' Elite writes two files. SmartSource writes only GenericOptions.ini, but from a
            ' different resource, so the same file name holds different text depending on the
            ' scanner type.
            If _ScannerType = "Elite" Then
                Dim FilePath1 As String = "C:\Quarevo\Burroughs-SmartPVA.ini"
                Dim FilePath2 As String = "C:\Quarevo\GenericOptions.ini"
                Dim Text1 As String = My.Resources.Burroughs_SmartPVA_Elite
                Dim Text2 As String = My.Resources.GenericOptions_Elite
                System.IO.File.WriteAllText(FilePath1, Text1)
                System.IO.File.WriteAllText(FilePath2, Text2)
            End If

            If _ScannerType = "SmartSource" Then

                Dim FilePath2 As String = "C:\Quarevo\GenericOptions.ini"
                Dim Text2 As String = My.Resources.GenericOptions_PVA
                System.IO.File.WriteAllText(FilePath2, Text2)
            End If


            _AddToLog("UnPack Complete")

        Catch ex As System.Exception
            _ExceptionMessage = _ExceptionMessage + "Unpack did NOT Complete!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Unpack did NOT Complete - Exception")
        End Try

    End Sub


    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Only the major version number is checked. For example, 6.1 gives Major = 6 and shows the
        ' Install button, while 10.0 leaves the button hidden, so the install cannot be started
        ' from this form.
        Dim OSNum As System.Version = System.Environment.OSVersion.Version

        With ProgressBar1
            .Style = ProgressBarStyle.Continuous
            .Step = 1
            .Minimum = 0
            .Maximum = 100
            .Value = 0

        End With

        RangerLabel.Text = Version
        MainInfoTB.Text = ""
        InstallButton.Visible = False
        ' A maximum height of 0 leaves the height unlimited, so the label wraps at 400 pixels and
        ' grows downward as Install adds lines.
        MainInfo.MaximumSize = New System.Drawing.Size(400, 0)
        MainInfo.AutoSize = True

        StatusLabel.Text = "Checking Operating System..."

        If OSNum.Major = 6 Then
            InstallButton.Visible = True
            _OSSupport = ("This version of Windows is supported")
        Else
            _OSSupport = ("This version of Windows is NOT supported")
        End If

        InstallButton.Text = "Install"
        MainInfoTB.Text = _OSSupport
        StatusLabel.Text = "Ready..."

    End Sub

    ''' <summary>
    ''' Moves the bar up one unit every 25 ms until it reaches Prg, which gives a visible animation.
    ''' Going from 15 to 40 takes 25 steps, about 625 ms. A target at or below the current value
    ''' does nothing, so the bar never moves backward. Prg must not exceed Maximum (100), because
    ''' the step past 100 would be rejected by the ProgressBar. The loop blocks the UI thread, which
    ''' is why each step calls Update to repaint.
    ''' </summary>
    Public Sub UpdateProgressBar(Prg As Integer)

        Do Until ProgressBar1.Value >= Prg
            ProgressBar1.Value = ProgressBar1.Value + 1
            ProgressBar1.Update()
            Threading.Thread.Sleep(25)
        Loop

    End Sub

    ''' <summary>
    ''' Appends one timestamped line to a per-day install log whose file name embeds the current
    ''' date as yyyyMMdd. It reopens and closes the file on every call, so each line is on disk as
    ''' soon as the call returns.
    ''' </summary>
    Public Shared Sub _AddToLog(ByVal AddText As String)

        Try

            Dim oDate As DateTime = DateTime.Now
            Dim sFormat As String = "yyyyMMdd"
            Dim sDateString As String = oDate.ToString(sFormat)
            Dim pathString As String = "C:\ProgramData\Quarevo\Quarevo_" + sDateString + "_InstallLog.txt"

            If Not System.IO.Directory.Exists("C:\ProgramData\Quarevo") Then
                System.IO.Directory.CreateDirectory("C:\ProgramData\Quarevo")
            End If

            ' The empty file is created and closed first so that AppendText always opens an
            ' existing file.
            If Not System.IO.File.Exists(pathString) Then
                System.IO.File.Create(pathString).Dispose()
            End If

            Dim objStreamWriter As StreamWriter
            objStreamWriter = File.AppendText(pathString)

            ' The first write of the process also records the OS support text, the user name and
            ' whether the process is in the Administrator role. That role result is what tells a
            ' reader whether the registry and system-folder steps could have worked.
            If _LogStarted = False Then

                objStreamWriter.WriteLine("***************************************************************************")
                objStreamWriter.WriteLine(DateTime.Now & " - Log For " & My.Application.Info.AssemblyName)
                objStreamWriter.WriteLine("***************************************************************************")
                objStreamWriter.WriteLine(DateTime.Now & " - " & _OSSupport)
                objStreamWriter.WriteLine(DateTime.Now & " - Running as User: " & System.Environment.UserName.ToString())

                If My.User.IsInRole(BuiltInRole.Administrator) Then
                    objStreamWriter.WriteLine(DateTime.Now & " - Application is running with Administrator Rights")
                Else
                    objStreamWriter.WriteLine(DateTime.Now & " - Application is NOT running with Administrator Rights - Error")
                End If

                _LogStarted = True
            End If

            ' "CHECK" is a probe. It opens and writes the header if needed but adds no line, so it
            ' only tests whether the log can be written.
            If AddText = "CHECK" Then

            Else
                objStreamWriter.WriteLine(DateTime.Now & " - " & AddText)
            End If


            objStreamWriter.Flush()
            objStreamWriter.Dispose()
            objStreamWriter.Close()

        Catch ex As Exception

            ' Only a failed "CHECK" is reported; any other logging failure is silently dropped.
            ' Resetting _ErrorLogError first makes sure this particular failure reaches
            ' _ExceptionMessage even if an earlier error-log failure was already reported.
            If AddText = "CHECK" Then
                _ErrorLogError = False
                _AddToErrorLog("Cannot Write to Install Log - Error")
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Same per-day, open-append-close pattern as _AddToLog, with its own file and its own
    ''' once-per-process header flag. There is no "CHECK" case, so every call writes AddText.
    ''' </summary>
    Public Shared Sub _AddToErrorLog(ByVal AddText As String)

        Try

            Dim oDate As DateTime = DateTime.Now
            Dim sFormat As String = "yyyyMMdd"
            Dim sDateString As String = oDate.ToString(sFormat)
            Dim pathString As String = "C:\ProgramData\Quarevo\Quarevo_" + sDateString + "_ErrorLog.txt"

            If Not System.IO.Directory.Exists("C:\ProgramData\Quarevo") Then
                System.IO.Directory.CreateDirectory("C:\ProgramData\Quarevo")
            End If

            If Not System.IO.File.Exists(pathString) Then
                System.IO.File.Create(pathString).Dispose()
            End If

            Dim objStreamWriter As StreamWriter
            objStreamWriter = File.AppendText(pathString)

            If _ErrorLogStarted = False Then

                objStreamWriter.WriteLine("***************************************************************************")
                objStreamWriter.WriteLine(DateTime.Now & " - Error Log For " & My.Application.Info.AssemblyName)
                objStreamWriter.WriteLine("***************************************************************************")
                objStreamWriter.WriteLine(DateTime.Now & " - " & _OSSupport)

                If My.User.IsInRole(BuiltInRole.Administrator) Then
                    objStreamWriter.WriteLine(DateTime.Now & " - Application is running with Administrator Rights")
                Else
                    objStreamWriter.WriteLine(DateTime.Now & " - Application is NOT running with Administrator Rights - Error")
                End If

                _ErrorLogStarted = True
            End If

            objStreamWriter.WriteLine(DateTime.Now & " - " & AddText)

            objStreamWriter.Flush()
            objStreamWriter.Dispose()
            objStreamWriter.Close()

        Catch ex As Exception

            ' Only the first failure is reported. When the text is the one _AddToLog sends, the
            ' message names the ProgramData folder, because in that case both logs there have
            ' failed.
            If _ErrorLogError = False Then

                If AddText = "Cannot Write to Install Log - Error" Then
                    _ExceptionMessage = _ExceptionMessage + "Cannot Create/Append Log Files in C:\ProgramData\"
                Else
                    _ExceptionMessage = _ExceptionMessage + "Cannot Write to Error Log" + vbNewLine
                End If

                ErrorMessage.UpdateErrors()
                _ErrorLogError = True
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Runs every step in a fixed order on the UI thread, updating the labels before each step
    ''' because the form cannot repaint while a step blocks. UnPack must come first, since later
    ''' steps run files from the staging folder. CleanUp must come after MainLink and SupportPortal,
    ''' since it deletes the executables they start. Progress milestones are 15 and 40 for the
    ''' driver steps, then 50, 85, 95 and finally 100.
    ''' </summary>
    Public Sub Install()

        _InstallStarted = True
        Uninst.Close()

        MainInfoTB.Text = "Unpacking Files for Installation"
        MainInfo.Update()
        StatusLabel.Text = "Unpacking Files"
        StatusLabel.Update()
        UnPack()

        MainInfoTB.Text = "Installing Quarevo Components. Please Wait..."
        MainInfo.Update()

        ' Install Ranger for non admin installations
        If _ScannerType <> "AdminNoScanner" Then
            UpdateProgressBar(15)

            StatusLabel.Text = "Installing Ranger Driver"
            StatusLabel.Update()
            RangerInstall()

            UpdateProgressBar(40)

            StatusLabel.Text = "Copying Scanner Setting Files"
            StatusLabel.Update()
            RangerFiles()

        End If

        UpdateProgressBar(50)


        StatusLabel.Text = "Installing Internet Explorer Alternatiff Add-on"
        StatusLabel.Update()
        ' Blocks until the user closes the Internet Explorer window that ATiff opens, so the run
        ' pauses here.
        ATiff()

        StatusLabel.Text = "Installing Internet Explorer Deposit Review Add-on"
        StatusLabel.Update()
        EZInstall()


        ' Install ZipTrc
        MainInfoTB.Text = "Installing Quarevo Components. Please Wait..." + vbNewLine + "Please Allow Blocked Content to View the Image and Close Internet Explorer"

        MainInfo.Update()
        StatusLabel.Text = "Installing ZipTrace Log Utility and Add-on"
        StatusLabel.Update()
        ZipTrc()

        UpdateProgressBar(85)

        StatusLabel.Text = "Adding Quarevo Addresses to Trusted Sites"
        StatusLabel.Update()

        TrustedSites()

        StatusLabel.Text = "Making Trusted Sites ActiveX Setting Changes"
        StatusLabel.Update()
        ActiveX()

        StatusLabel.Text = "Making System Configuration Changes"
        StatusLabel.Update()
        SystemConfig()

        MainInfoTB.Text = "Finishing Installation"
        MainInfo.Update()
        StatusLabel.Text = "Finishing Installation"
        StatusLabel.Update()

        UpdateProgressBar(95)

        MainLink()
        SupportPortal()

        ' CleanUp
        CleanUp()

        ProgressBar1.Value = 100
        ProgressBar1.Update()
        InstallButton.Text = "Complete"
        InstallButton.Update()

        ' The outcome is decided only by whether any step appended to _ExceptionMessage; log lines
        ' written during the steps play no part.
        If _ExceptionMessage = "" Then

            MainInfoTB.Text = "Installation Complete" + vbNewLine + "Please Restart the Computer"

            MainInfo.Update()
            StatusLabel.Text = "Installation Complete"
            StatusLabel.Update()

            _AddToLog("Installation Complete")
            _AddToLog("CHECK") ' Check to see if can write to log

        Else

            MainInfoTB.Text = "Installation Complete with Exceptions" + vbNewLine + "Please confirm you are logged in as an Admin and retry the installation."

            MainInfo.Update()
            StatusLabel.Text = "Installation Complete with Exceptions. See Error Log for Details"
            StatusLabel.Update()

            _AddToLog("Installation Complete - See Error Log for Exceptions")
            _AddToLog("CHECK") ' Check to see if can write to log
            ' The whole accumulated text is written as one error-log entry, so each step's failure
            ' appears once, in the order the steps ran.
            _AddToErrorLog("Exception Log: " + vbNewLine + vbNewLine + _ExceptionMessage)

        End If

        ' Called on both outcomes, so the ReSt form is shown even after exceptions.
        Restart()

    End Sub

    ''' <summary>
    ''' Runs the driver installer silently with /S and waits for it to exit before RangerFiles
    ''' copies settings into the driver's plug-in folders. Its exit code is not read, so any run
    ''' that starts is logged as complete.
    ''' </summary>
    Public Sub RangerInstall()

        Try

            ' A missing installer is recorded as a failure message instead of letting
            ' Process.Start throw.
            If File.Exists(_Installer) Then
                Dim p As New Process()
                p.StartInfo.FileName = _Installer
                p.StartInfo.Arguments = "/S"
                p.StartInfo.Verb = "runas"
                p.StartInfo.UseShellExecute = False
                p.StartInfo.RedirectStandardInput = False
                p.StartInfo.RedirectStandardOutput = False
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                p.StartInfo.CreateNoWindow = True
                p.Start()
                p.WaitForExit()
                _AddToLog("Ranger Driver Installation Complete")
            Else
                _ExceptionMessage = _ExceptionMessage + "Ranger Driver Installation did NOT Complete!" + vbNewLine + "File Did Not Exist" + vbNewLine + vbNewLine
                ErrorMessage.UpdateErrors()
                _AddToLog("Ranger Driver Installation did NOT Complete - File Did Not Exist")
            End If

        Catch ex As System.Exception

            _ExceptionMessage = _ExceptionMessage + "Ranger Driver Installation did NOT Complete!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Ranger Driver Installation did NOT Complete - Exception")
        End Try


    End Sub

    ''' <summary>
    ''' Copies the INI files UnPack wrote into the driver's per-scanner plug-in folders, overwriting
    ''' existing files. If the driver did not create the destination folder, File.Copy throws and
    ''' the catch records the failure. For "AdminNoScanner" or an unlisted type, nothing is copied
    ''' and nothing is reported.
    ''' </summary>
    Public Sub RangerFiles()

        Try

            ' This value is only ever overwritten before use; it exists so that each branch
            ' assigns the path it copies to.
            Dim FilePath1 As String = "null"

            If _ScannerType = "CR135-CR190" Then
                FilePath1 = "C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Canon-CR135iCR190i\Canon-CR135iCR190i.ini"
                File.Copy("C:\Quarevo\Canon-CR135iCR190i.ini", FilePath1, True)
            End If

            If _ScannerType = "CX30" Then
                FilePath1 = "C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\DigitalCheck-TSSeries\DigitalCheck-TSSeries.ini"
                File.Copy("C:\Quarevo\DigitalCheck-TSSeries.ini", FilePath1, True)
            End If

            If _ScannerType = "Panini" Then
                FilePath1 = "C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Panini-VisionAPI\Panini-VisionAPI.ini"
                File.Copy("C:\Quarevo\Panini-VisionAPI.ini", FilePath1, True)
            End If

            If _ScannerType = "Elite" Then
                FilePath1 = "C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Burroughs-SmartPVA\Burroughs-SmartPVA.ini"
                File.Copy("C:\Quarevo\Burroughs-SmartPVA.ini", FilePath1, True)

                FilePath1 = "C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Burroughs-SmartPVA\GenericOptions.ini"
                File.Copy("C:\Quarevo\GenericOptions.ini", FilePath1, True)

            End If

            ' Writes into the same folder and file name as the Elite branch, using the SmartSource
            ' text UnPack wrote.
            If _ScannerType = "SmartSource" Then
                FilePath1 = "C:\ProgramData\Silver Bullet Technology\Ranger\Scanner Plug-ins\Burroughs-SmartPVA\GenericOptions.ini"
                File.Copy("C:\Quarevo\GenericOptions.ini", FilePath1, True)

            End If

        Catch ex As System.Exception

            _ExceptionMessage = _ExceptionMessage + "Ranger File Copy did NOT Complete!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Ranger File Copy did NOT Complete - Exception")
        End Try


    End Sub

    ''' <summary>
    ''' Installs the two MSI packages quietly one after the other, then drops the viewer files into
    ''' a folder chosen by OS bitness and registers the OCX. It then runs ImageCopy if present and
    ''' finally opens a local HTML page in Internet Explorer, waiting until the user closes it. Any
    ''' exception skips the remaining sub-steps.
    ''' </summary>
    Public Sub ATiff()

        Dim ProgPath As String = Nothing
        Dim AppDataPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim ViewerPath = AppDataPath + "\Quarevo\Alternatiff\"

        Try

            File.WriteAllBytes("C:\Quarevo\Alternatiff.msi", My.Resources.Alternatiff)
            File.WriteAllBytes("C:\Quarevo\Alternatiff_Setup_NSI.msi", My.Resources.Alternatiff_Setup_NSI)

            Dim p As New Process()
            p.StartInfo.FileName = "msiexec"
            p.StartInfo.Arguments = "/i C:\Quarevo\Alternatiff.msi /quiet"
            p.StartInfo.Verb = "runas"
            p.Start()
            p.WaitForExit()

            Dim p2 As New Process()
            p2.StartInfo.FileName = "msiexec"
            p2.StartInfo.Arguments = "/i C:\Quarevo\Alternatiff_Setup_NSI.msi /quiet"
            p2.StartInfo.Verb = "runas"
            p2.Start()
            p2.WaitForExit()

            ' The two tests are complementary, so exactly one of them sets ProgPath. If neither
            ' did, ProgPath would stay Nothing and the path concatenations below would fail.
            If _Is64BitOperatingSystem() Then

                ProgPath = "C:\Program Files (x86)\Carreker\Alternatiff\"

            End If

            If _Is64BitOperatingSystem() = False Then

                ProgPath = "C:\Program Files\Carreker\Alternatiff\"

            End If

            If Not System.IO.Directory.Exists(ProgPath) Then
                System.IO.Directory.CreateDirectory(ProgPath)
            End If

            Using image As System.Drawing.Image = My.Resources.Front
                image.Save(ProgPath + "Front.tif", System.Drawing.Imaging.ImageFormat.Tiff)
            End Using

            File.WriteAllText(ProgPath + "alttiff.inf", My.Resources.alttiff)
            File.WriteAllBytes(ProgPath + "alttiff.ocx", My.Resources.alttiff1)
            File.WriteAllBytes(ProgPath + "alttifflicense.dat", My.Resources.alttifflicense)
            ' VB's Shell does not wait for regsvr32 by default, so registration may still be
            ' running when the next lines execute. The /s switch suppresses regsvr32's message
            ' boxes.
            Shell("regsvr32.exe /s " + """" + ProgPath + "alttiff.ocx" + """", vbNormalFocus)

            If File.Exists("C:\Quarevo\ImageCopy.exe") Then
                Dim p3 As New Process()
                p3.StartInfo.FileName = "C:\Quarevo\ImageCopy.exe"
                p3.StartInfo.Arguments = "/S"
                p3.StartInfo.Verb = "runas"
                p3.StartInfo.UseShellExecute = False
                p3.StartInfo.RedirectStandardInput = False
                p3.StartInfo.RedirectStandardOutput = False
                p3.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                p3.StartInfo.CreateNoWindow = True
                p3.Start()
                p3.WaitForExit()

            End If

            MainInfoTB.Text += vbNewLine + "Please Allow Blocked Content to View the Image and Close Internet Explorer"

            MainInfo.Update()

            ' CreateDirectory returns without error when the folder already exists, so no
            ' existence check is needed.
            Directory.CreateDirectory(ViewerPath)
            File.WriteAllText(ViewerPath + "InstallTiffViewer.html", My.Resources.InstallTiffViewer)

            ' The 32-bit Internet Explorer path is used on 64-bit systems. WaitForExit keeps
            ' Install blocked until the browser is closed.
            If _Is64BitOperatingSystem() Then

                Process.Start("C:\Program Files (x86)\Internet Explorer\iexplore.exe", AppDataPath + "\Quarevo\Alternatiff\InstallTiffViewer.html").WaitForExit()

            End If

            If _Is64BitOperatingSystem() = False Then
                Process.Start("C:\Program Files\Internet Explorer\iexplore.exe", AppDataPath + "\Quarevo\Alternatiff\InstallTiffViewer.html").WaitForExit()

            End If

            _AddToLog("Alternatiff Installation Complete")

        Catch ex As System.Exception
            ' A single failure here adds two entries to _ExceptionMessage, and the second says the
            ' file did not exist whatever the actual exception was.
            _ExceptionMessage = _ExceptionMessage + "Alternatiff was NOT Installed!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Alternatiff was NOT Installed - Exception")

            _ExceptionMessage = _ExceptionMessage + "Alternatiff Installation did NOT Complete!" + vbNewLine + "File Did Not Exist" + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Alternatiff Installation did NOT Complete - File Did Not Exist")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the control's DLLs, INF and OCX into the Windows "Downloaded Program Files" folder
    ''' and registers the OCX with regsvr32, which Shell does not wait for. Writing to a folder
    ''' under C:\Windows needs administrator rights, so a non-admin run fails at the first write and
    ''' skips the rest.
    ''' </summary>
    Public Sub EZInstall()
        Dim filepath As String = "C:\Windows\Downloaded Program Files\"

        Try
            File.WriteAllBytes(filepath + "EZCurl.dll", My.Resources.EZCurl)
            File.WriteAllBytes(filepath + "EZDcx.dll", My.Resources.EZDcx)

            File.WriteAllBytes(filepath + "EZGif.dll", My.Resources.EZGif)
            File.WriteAllBytes(filepath + "EZJpeg.dll", My.Resources.EZJpeg)
            File.WriteAllBytes(filepath + "EZOcr.dll", My.Resources.EZOcr)
            File.WriteAllBytes(filepath + "EZPdf.dll", My.Resources.EZPdf)
            File.WriteAllBytes(filepath + "EZPng.dll", My.Resources.EZPng)
            File.WriteAllBytes(filepath + "EZSymbol.dll", My.Resources.EZSymbol)
            File.WriteAllBytes(filepath + "EZTiff.dll", My.Resources.EZTiff)
            File.WriteAllText(filepath + "EZTwainX.inf", My.Resources.EZTwainX)
            File.WriteAllBytes(filepath + "EZTwainX.ocx", My.Resources.EZTwainX1)
            _AddToLog("Copied over files for Deposit Review/CheckDepositEnabler")


            Shell("regsvr32.exe /s " + """" + filepath + "EZTwainX.ocx" + """", vbNormalFocus)
            _AddToLog("Registered the ActiveX control ocx file for Deposit Review/CheckDepositEnabler")
        Catch ex As Exception
            ' The catch records the same two texts as ATiff's catch, so these entries in the
            ' exception log read the same as an ATiff failure.
            _ExceptionMessage = _ExceptionMessage + "Alternatiff was NOT Installed!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Alternatiff was NOT Installed - Exception")

            _ExceptionMessage = _ExceptionMessage + "Alternatiff Installation did NOT Complete!" + vbNewLine + "File Did Not Exist" + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Alternatiff Installation did NOT Complete - File Did Not Exist")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the ZipTrc setup silently, but only when UnPack produced it. A missing file is recorded
    ''' as a failure instead of being skipped.
    ''' </summary>
    Public Sub ZipTrc()

        Try

            If File.Exists("C:\Quarevo\SetupZiptrc.exe") Then

                ' Removes any existing install folder, recursively, before setup runs, so the
                ' installer always writes into a fresh folder. A locked file makes Delete throw,
                ' and the catch then skips the setup entirely.
                If _Is64BitOperatingSystem() Then

                    If Directory.Exists("C:\Program Files (x86)\Carreker\ZipTrc") Then
                        Directory.Delete("C:\Program Files (x86)\Carreker\ZipTrc", True)
                    End If

                End If

                If _Is64BitOperatingSystem() = False Then

                    If Directory.Exists("C:\Program Files\Carreker\ZipTrc") Then
                        Directory.Delete("C:\Program Files\Carreker\ZipTrc", True)
                    End If

                End If

                Dim p As New Process()
                p.StartInfo.FileName = "C:\Quarevo\SetupZiptrc.exe"
                p.StartInfo.Arguments = "/S"
                p.StartInfo.Verb = "runas"
                p.StartInfo.UseShellExecute = False
                p.StartInfo.RedirectStandardInput = False
                p.StartInfo.RedirectStandardOutput = False
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                p.StartInfo.CreateNoWindow = True
                p.Start()
                p.WaitForExit()
                _AddToLog("ZipTrace Installation Complete")
            Else
                _ExceptionMessage = _ExceptionMessage + "ZipTrace Installation did NOT Complete!" + vbNewLine + "File Did Not Exist" + vbNewLine + vbNewLine
                ErrorMessage.UpdateErrors()
                _AddToLog("ZipTrace Installation did NOT Complete - File Did Not Exist")
            End If

        Catch ex As System.Exception

            _ExceptionMessage = _ExceptionMessage + "ZipTrace was NOT Installed!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("ZipTrace was NOT Installed - Exception")
        End Try


    End Sub

    ''' <summary>
    ''' Runs the link-creation executable silently and waits for it. Unlike ZipTrc, a missing file
    ''' here is passed over without any record.
    ''' </summary>
    Public Sub MainLink()

        Try

            If File.Exists("C:\Quarevo\Quarevo_WebCaptureLink_SCO1.exe") Then
                Dim p As New Process()
                p.StartInfo.FileName = "C:\Quarevo\Quarevo_WebCaptureLink_SCO1.exe"
                p.StartInfo.Arguments = "/S"
                p.StartInfo.Verb = "runas"
                p.StartInfo.UseShellExecute = False
                p.StartInfo.RedirectStandardInput = False
                p.StartInfo.RedirectStandardOutput = False
                p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                p.StartInfo.CreateNoWindow = True
                p.Start()
                p.WaitForExit()
            End If

        Catch ex As System.Exception
            _ExceptionMessage = _ExceptionMessage + "WebCapture Link did NOT Create!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("WebCapture Link did NOT Create - Exception")
        End Try

    End Sub

    ''' <summary>
    ''' There is no existence check, so a missing executable surfaces as a Process.Start exception
    ''' that the catch records.
    ''' </summary>
    Public Sub SupportPortal()

        Try
            Dim p As New Process()
            p.StartInfo.FileName = "C:\Quarevo\Quarevo_SupportPortal.exe"
            p.StartInfo.Arguments = "/S"
            p.StartInfo.Verb = "runas"
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardInput = False
            p.StartInfo.RedirectStandardOutput = False
            p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            p.StartInfo.CreateNoWindow = True
            p.Start()
            p.WaitForExit()
        Catch ex As System.Exception

            _ExceptionMessage = _ExceptionMessage + "Quarevo Support Link did NOT Create!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Quarevo Support Link did NOT Create - Exception")
        End Try

    End Sub

    ''' <summary>
    ''' All keys are under HKEY_CURRENT_USER, so these settings apply only to the account running
    ''' the installer. In ZoneMap, a protocol value of 2 maps to the Trusted Sites zone and 1 maps
    ''' to the Local intranet zone. The name "*" applies that zone to every protocol.
    ''' </summary>
    Public Sub TrustedSites()

        Try

            'Adding to Trusted Sites
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Domains\depositcapture.example")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Domains\depositcapture.example", "*", "00000002", RegistryValueKind.DWord)
            'Adding the internal address range to the Local intranet zone, not to Trusted Sites
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Ranges\Range99")
            ' A Ranges key needs both the ":Range" pattern and a protocol value; the zone value
            ' written just before this line goes with the pattern below.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Ranges\Range99", "*", "00000001", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\Ranges\Range99", ":Range", "10.206.*.*")

            'Turning on compatibility
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Policies\Microsoft\Internet Explorer\BrowserEmulation\PolicyList")
            ' Adds the same domain as the Domains key to the per-user Internet Explorer
            ' compatibility policy list, stored as a value named for the domain.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Internet Explorer\BrowserEmulation\PolicyList", "depositcapture.example", "depositcapture.example")
            _AddToLog("Trusted Sites Complete")
        Catch ex As System.Exception
            _ExceptionMessage = _ExceptionMessage + "Trusted Sites did NOT Complete!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("Trusted Sites did NOT Complete - Exception")
        End Try

    End Sub

    ''' <summary>
    ''' Writes per-user URL action values for zone 2, the Trusted Sites zone that TrustedSites maps
    ''' the domain into, so TrustedSites should run first for these settings to reach that site. The
    ''' first value has its own Try so that its failure is only logged and does not appear in
    ''' _ExceptionMessage. A failure in any later value skips the values after it and is recorded.
    ''' </summary>
    Public Sub ActiveX()

        Try
            'Turning turn off web filtering for ActiveX Controls
            Try
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "2702", "00000003", RegistryValueKind.DWord)
            Catch ex As Exception
                _AddToLog("Could Not Set ActiveX Filtering To Disable")
            End Try
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1001", "00000000", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1004", "00000001", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1200", "00000000", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1201", "00000000", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1208", "00000000", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1209", "00000001", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1405", "00000000", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "1809", "00000003", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "2000", "00000000", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\Zones\2", "2201", "00000000", RegistryValueKind.DWord)
            ' These two values are written one level up, on Internet Settings itself, so they
            ' apply beyond zone 2.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\", "DisableCachingOfSSLPages", "00000000", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Internet Settings\", "SyncMode5", "00000002", RegistryValueKind.DWord)

            _AddToLog("ActiveX Settings Complete")
        Catch ex As System.Exception
            _ExceptionMessage = _ExceptionMessage + "ActiveX Setting Changes did NOT Complete!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("ActiveX Setting Changes did NOT Complete - Exception")
        End Try

    End Sub

    ''' <summary>
    ''' All three values are under HKEY_LOCAL_MACHINE, which needs administrator rights. Without
    ''' them, the first SetValue throws and none of the three is applied.
    ''' </summary>
    Public Sub SystemConfig()

        Try
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\USB\", "DisableSelectiveSuspend", "00000001", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Ole", "LegacyAuthenticationLevel", "00000002", RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Ole", "LegacyImpersonationLevel", "00000002", RegistryValueKind.DWord)

            _AddToLog("System Config Changes Complete")
        Catch ex As System.Exception
            _ExceptionMessage = _ExceptionMessage + "System Config Changes did NOT Complete!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine
            ErrorMessage.UpdateErrors()
            _AddToLog("System Config Changes did NOT Complete - Exception")
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every file directly in the staging folder except one named after the application
    ''' title with ".exe", so the installer itself survives if it runs from there. Subfolders are
    ''' not touched.
    ''' </summary>
    Public Sub CleanUp()
        Dim CurrentFile As String = ""

        Try
            For Each foundFile As String In System.IO.Directory.GetFiles("C:\Quarevo\")
                CurrentFile = System.IO.Path.GetFileName(foundFile)

                If CurrentFile <> My.Application.Info.Title + ".exe" Then
                    System.IO.File.Delete(foundFile)
                End If

            Next

            _AddToLog("CleanUp Complete")

        Catch ex As System.Exception
            If _CleanUpCount < 2 Then
                _AddToLog("Failed to CleanUp - Trying Again")
                _CleanUpCount = _CleanUpCount + 1
                System.Threading.Thread.Sleep(5000)
                CleanUp()
            Else
                _AddToLog("CleanUp Failed")
                ' The final failure is added to _ExceptionMessage, but unlike the other steps it
                ' does not call ErrorMessage.UpdateErrors.
                _ExceptionMessage = _ExceptionMessage + "Ranger File Copy did NOT Complete!" + vbNewLine + ex.ToString() + vbNewLine + vbNewLine

            End If
        End Try

    End Sub

    Public Sub Restart()
        ReSt.Show()
    End Sub

    ''' <summary>
    ''' Looks for the driver's install folder under the Program Files folder that matches OS
    ''' bitness. If the folder is found, the RangerUninstall form is shown on top and Install is not
    ''' called here. Otherwise Install runs directly.
    ''' </summary>
    Public Sub Uninstall()
        Dim RangerPath As String = ""


        If _Is64BitOperatingSystem() Then
            RangerPath = "C:\Program Files (x86)\Silver Bullet Technology"
        End If

        If _Is64BitOperatingSystem() = False Then
            RangerPath = "C:\Program Files\Silver Bullet Technology"
        End If

        If My.Computer.FileSystem.DirectoryExists(RangerPath) Then
            _AddToLog("Found Ranger Folder - " + RangerPath)

            RangerUninstall.Show()
            RangerUninstall.TopMost = True

        Else

            Install()
        End If

    End Sub


    ''' <summary>
    ''' The same button both starts the run and closes the form. Once _InstallStarted is set, any
    ''' click closes the form, whether Install finished or not.
    ''' </summary>
    Private Sub InstallButton_Click(sender As System.Object, e As System.EventArgs) Handles InstallButton.Click

        If _InstallStarted Then
            Me.Close()
        Else

            MainInfoTB.Text = "Beginning Installation"
            MainInfo.Update()

            InstallButton.Text = "Installing..."
            InstallButton.Update()

            ' Resetting the bar to 0 first makes the animated climb to 10 below always visible.
            ProgressBar1.Value = 0
            ProgressBar1.Update()

            UpdateProgressBar(10)


            ' Probing the log before any step means an unwritable ProgramData folder is reported
            ' through the error log from the start.
            _AddToLog("CHECK") ' Check to see if can write to log


            ' Only scanner installs go through Uninstall's check for an existing driver folder;
            ' the default type starts Install directly.
            If _ScannerType = "AdminNoScanner" Then
                Install()
            Else
                Uninstall()
            End If


        End If

    End Sub

    Private Sub ExtButton_Click(sender As System.Object, e As System.EventArgs) Handles ExtButton.Click
        Me.Close()
    End Sub

    Private Sub InstallInformationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles InstallInformationToolStripMenuItem.Click
        InstallInfo.Show()
    End Sub
End Class
