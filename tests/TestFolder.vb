''' <summary>
''' Each test runs from a fresh temporary working folder that stands in for drive C:, with the
''' stand-ins of stubs/bin first on PATH and MainForm's shared state as at start.
''' </summary>
Public MustInherit Class TestFolder
    Implements IDisposable

    Protected Shared ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(TestFolder).Assembly.Location), "../../../../stubs"))
    Protected Shared ReadOnly StandIn As String = Path.Combine(Stubs, "bin/standin")
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "fennorix-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly StartFolder As String = Environment.CurrentDirectory

    Protected Sub New()
        ' Made first, as at start: its Windows authentication mode is what My.User's administrator
        ' check reads.
        Dim application = Global.FennoRix.My.MyProject.Application
        Dim searchPath = Environment.GetEnvironmentVariable("PATH")
        If Not searchPath.StartsWith(Stubs & "/bin:") Then Environment.SetEnvironmentVariable("PATH", Stubs & "/bin:" & searchPath)
        UseFolder(Folder)
        MainForm._ScannerType = "AdminNoScanner"
        MainForm._ExceptionMessage = Nothing
        MainForm._InstallStarted = False
        MainForm._LogStarted = False
        MainForm._ErrorLogStarted = False
        MainForm._ErrorLogError = False
        MainForm._CleanUpCount = 0
    End Sub

    ''' <summary>Makes folder the working folder, with the folder that CleanUp lists.</summary>
    Protected Shared Sub UseFolder(folder As String)
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(folder, "config"))
        Directory.CreateDirectory("C:\Quarevo\")
    End Sub

    Friend Shared ReadOnly Property Forms As Global.FennoRix.My.MyProject.MyForms
        Get
            Return Global.FennoRix.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Lays the stand-in where Mono starts "C:\..." from when UseShellExecute is False: a file of
    ''' that literal name with its run bit, and the same path with slashes in the working folder.
    ''' </summary>
    Protected Shared Sub Lay(windowsPath As String)
        Dim slashed = windowsPath.Replace("\", "/")
        Directory.CreateDirectory(Path.GetDirectoryName(slashed))
        File.Copy(StandIn, windowsPath, True)
        File.Copy(StandIn, slashed, True)
    End Sub

    ''' <summary>With UseShellExecute True, Mono drops the drive and starts the program from the root.</summary>
    Protected Shared Sub LayAtRoot(windowsPath As String)
        Dim rooted = windowsPath.Substring(2).Replace("\", "/")
        Directory.CreateDirectory(Path.GetDirectoryName(rooted))
        File.Copy(StandIn, rooted, True)
    End Sub

    Protected Shared Sub LayInstallStandIns()
        For Each program In {"Ranger.exe", "SetupZiptrc.exe", "ImageCopy.exe", "Quarevo_WebCaptureLink_SCO1.exe", "Quarevo_SupportPortal.exe"}
            Lay("C:\Quarevo\" & program)
        Next
        LayAtRoot("C:\Program Files (x86)\Internet Explorer\iexplore.exe")
    End Sub

    ''' <summary>The stand-ins' calls, one "path arguments" line each.</summary>
    Protected Shared Function Calls() As String()
        Return If(File.Exists("stub-calls.log"), File.ReadAllLines("stub-calls.log"), New String() {})
    End Function

    ''' <summary>Today's log of that kind ("InstallLog" or "ErrorLog"), as MainForm names it.</summary>
    Protected Shared Function LogPath(kind As String) As String
        Return "C:\ProgramData\Quarevo\Quarevo_" & DateTime.Now.ToString("yyyyMMdd") & "_" & kind & ".txt"
    End Function

    Protected Shared Function InstallLog() As String
        Return File.ReadAllText(LogPath("InstallLog"))
    End Function

    Protected Shared Function ErrorLog() As String
        Return File.ReadAllText(LogPath("ErrorLog"))
    End Function

    Protected Shared Function Count(text As String, part As String) As Integer
        Return text.Split({part}, StringSplitOptions.None).Length - 1
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
            form.Close()
        Next
        Environment.CurrentDirectory = StartFolder
        Directory.Delete(Folder, True)
    End Sub
End Class
