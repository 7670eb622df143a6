Imports System.Threading
Public Class RangerUninstall
    ''' <summary>
    ''' Shared install root used to build several paths below; it stays empty until YesButton_Click
    ''' sets it, so CheckForScannerFolders and DeleteSBTFolders must run after that assignment, and
    ''' it ends in a backslash so folder names can be appended directly.
    ''' </summary>
    Public Shared _ProgramFiles As String = ""

    ''' <summary>
    ''' Hides the prompt, then runs the uninstall only for an administrator; each branch, including
    ''' the catch, ends by calling MainForm.Install, so the install goes ahead whether the uninstall
    ''' runs, is refused or throws.
    ''' </summary>
    Private Sub YesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles YesButton.Click
        Me.Hide()
        Try
            ' Without the Administrator role, no processes are stopped and no folders are touched:
            ' the user is told and the reason goes to both logs.
            If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) = True Then
                Dim RunningProcess As System.Diagnostics.Process
                MainForm._AddToLog("Attempting Uninstall as Admin")
                MainForm.StatusLabel.Text = "Uninstalling Ranger Drivers. Please Wait..."
                MainForm.StatusLabel.Update()
                ' Every running process is checked by name, and a match is killed and followed by
                ' a five-second pause so it has time to exit before its folders are deleted below.
                ' A Kill that throws jumps to the outer catch, which skips the folder work but
                ' still starts the install.
                For Each RunningProcess In System.Diagnostics.Process.GetProcesses()
                    If RunningProcess.ProcessName = "SBTLogServiceWindows" Then
                        RunningProcess.Kill()
                        Thread.Sleep(5000)
                    End If
                    If RunningProcess.ProcessName = "SBTLogService" Then
                        RunningProcess.Kill()
                        Thread.Sleep(5000)
                    End If
                Next
                ' The two checks are exclusive, so exactly one path is chosen: on a 64-bit system
                ' the 32-bit Program Files (x86) folder is used.
                If MainForm._Is64BitOperatingSystem() = True Then
                    _ProgramFiles = "C:\Program Files (x86)\"
                End If
                If MainForm._Is64BitOperatingSystem() = False Then
                    _ProgramFiles = "C:\Program Files\"
                End If
                ' Order matters: the folders the user confirms one at a time go first, then the
                ' second set is removed without asking, and only then does the install start.
                CheckForScannerFolders()
                DeleteSBTFolders()
                MainForm._AddToLog("Uninstall Complete")
                MainForm.Install()
            Else
                MessageBox.Show("You Do Not Have Admin Rights to Attempt an Uninstall. Please Click OK to Continue With The Install Attempt.")
                MainForm._AddToLog("Uninstall Did Not Have Admin Rights to Attempt Uninstall")
                MainForm._AddToErrorLog("User Does Not Have Admin Rights to Attempt Uninstall")
                MainForm.Install()
            End If
        Catch ex As Exception
            ' Appends to the shared exception text rather than replacing it, so errors recorded
            ' earlier are kept when ErrorMessage.UpdateErrors runs.
            MainForm._ExceptionMessage = MainForm._ExceptionMessage & "Uninstall Encountered an Error!" & vbNewLine & ex.ToString & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            MainForm._AddToLog("Uninstall Encountered an Error - Exception")
            MainForm.Install()
        End Try


    End Sub

    ''' <summary>
    ''' Offers each known folder that exists for removal. DeleteScannerFolder_Request and
    ''' Epson_VersionInfoDLL_ErrorFix catch their own errors, so a failed delete does not stop the
    ''' remaining checks.
    ''' </summary>
    Private Sub CheckForScannerFolders()
        Try
            If My.Computer.FileSystem.DirectoryExists("C:\ProgramData\Canon Electronics\") = True Then
                DeleteScannerFolder_Request("C:\ProgramData\Canon Electronics\")
            End If
            If My.Computer.FileSystem.DirectoryExists(_ProgramFiles & "Canon Electronics\") = True Then
                DeleteScannerFolder_Request(_ProgramFiles & "Canon Electronics\")
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\Program Files\TellerScan") = True Then
                DeleteScannerFolder_Request("C:\Program Files\TellerScan")
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\ProgramData\EPSON\") = True Then
                DeleteScannerFolder_Request("C:\ProgramData\EPSON\")
            End If
            If My.Computer.FileSystem.DirectoryExists(_ProgramFiles & "EPSON\") = True Then
                ' Clears the read-only flag on one file before the recursive delete of its parent
                ' folder, so that file does not block the delete.
                Epson_VersionInfoDLL_ErrorFix(_ProgramFiles)
                DeleteScannerFolder_Request(_ProgramFiles & "EPSON\")
            End If
            If My.Computer.FileSystem.DirectoryExists(_ProgramFiles & "Panini\") = True Then
                DeleteScannerFolder_Request(_ProgramFiles & "Panini\")
            End If
            If My.Computer.FileSystem.DirectoryExists(_ProgramFiles & "RDM Corporation\") = True Then
                DeleteScannerFolder_Request(_ProgramFiles & "RDM Corporation\")
            End If
            'yes, these could have gone in the Panini Folder, but doing this in case I want to add others
            If My.Computer.FileSystem.DirectoryExists("C:\SmartSource") = True Then
                DeleteScannerFolder_Request("C:\SmartSource")
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\SmartSource Edge\") = True Then
                DeleteScannerFolder_Request("C:\SmartSource Edge\")
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\Program Files\Unisys") = True Then
                DeleteScannerFolder_Request("C:\Program Files\Unisys")
            End If

        Catch ex As Exception
            MainForm._ExceptionMessage = MainForm._ExceptionMessage & "Scanner Specific Folder Deletes Encountered an Error!" & vbNewLine & ex.ToString & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            MainForm._AddToLog("Scanner Specific Folder Deletes Encountered an Error - Exception")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only when the user answers Yes; No leaves the folder and logs nothing. Errors are
    ''' logged and shown here, then the method returns so the caller moves on to the next folder.
    ''' </summary>
    Private Sub DeleteScannerFolder_Request(ByVal Folder As String)
        Try
            Dim FolderResult As DialogResult = MessageBox.Show("Found " & Folder & vbNewLine & "Would You Like to Remove This Folder?", "Remove Folder?", MessageBoxButtons.YesNo)
            If FolderResult = Windows.Forms.DialogResult.Yes Then
                My.Computer.FileSystem.DeleteDirectory(Folder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MainForm._AddToLog("Removed Folder - " & Folder)
            End If
        Catch ex As Exception
            MainForm._AddToLog("Error Removing Folder - " & Folder)
            ' This exact path, with no trailing backslash, gets its own message asking for a
            ' manual delete; any other folder gets the generic message.
            If Folder = "C:\SmartSource" Then
                MessageBox.Show("Error Deleting C:\SmartSource, Please Turn Off CAPI and Delete This Folder Manually Then Continue or Restart the Install.")
            Else
                MessageBox.Show("Error Removing Folder - " & Folder & vbNewLine & "Hit OK to Continue.")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Removes three folders without asking the user. They share one Try, so an exception on the
    ''' first or second delete skips the ones after it.
    ''' </summary>
    Private Sub DeleteSBTFolders()
        Try
            If My.Computer.FileSystem.DirectoryExists(_ProgramFiles & "Silver Bullet Technology\") = True Then
                My.Computer.FileSystem.DeleteDirectory(_ProgramFiles & "Silver Bullet Technology\", FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
            If My.Computer.FileSystem.DirectoryExists(_ProgramFiles & "Common Files\Silver Bullet Technology\") = True Then
                My.Computer.FileSystem.DeleteDirectory(_ProgramFiles & "Common Files\Silver Bullet Technology\", FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
            If My.Computer.FileSystem.DirectoryExists("C:\ProgramData\Silver Bullet Technology\") = True Then
                My.Computer.FileSystem.DeleteDirectory("C:\ProgramData\Silver Bullet Technology\", FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
        Catch ex As Exception
            MainForm._ExceptionMessage = MainForm._ExceptionMessage & "SBT Folder Deletes Encountered an Error!" & vbNewLine & ex.ToString & vbNewLine & vbNewLine
            ErrorMessage.UpdateErrors()
            MainForm._AddToLog("SBT Folder Deletes Encountered an Error - Exception")
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the ReadOnly bit and leaves the other attributes as they are: ReadOnly plus
    ''' Archive becomes Archive. A missing file is skipped, and errors are logged but not shown.
    ''' </summary>
    Private Sub Epson_VersionInfoDLL_ErrorFix(ByVal ProgramFiles As String)
        Dim file As System.IO.FileInfo
        Try
            Dim VersionInfoPath As String = ProgramFiles & "EPSON\BankDriver\TM-S1000\bin\VersionInfo.dll"
            If System.IO.File.Exists(VersionInfoPath) Then
                file = New System.IO.FileInfo(VersionInfoPath)
                file.Attributes = file.Attributes And (Not System.IO.FileAttributes.ReadOnly)
            End If
        Catch ex As Exception
            MainForm._AddToLog("Epson Delete Error - VersionInfo.DLL - Exception")
        End Try
    End Sub

    ''' <summary>
    ''' Declining skips every kill and delete step and goes straight to the install.
    ''' </summary>
    Private Sub NoButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NoButton.Click
        Me.Hide()
        MainForm._AddToLog("Uninstall Was Not Attempted")
        MainForm.Install()
    End Sub

End Class
