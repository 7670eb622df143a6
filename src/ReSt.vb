''' <summary>
''' Asks whether to restart the workstation. Restart logs the choice, starts a shutdown restart,
''' then closes this dialog and MainForm. Declining logs that instead and warns that a restart is
''' still needed, then closes only this dialog.
''' </summary>
Public Class ReSt

    Private Sub ReSt_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' A height of zero leaves the height unlimited, so the label can wrap at 250 pixels and
        ' grow downward.
        RestartInfo.MaximumSize = New Size(250, 0)

    End Sub


    Public Sub Restart()

        MainForm._AddToLog("Computer was Restarted")
        Process.Start("shutdown", "-r")

    End Sub

    Private Sub RestartBtn_Click(sender As System.Object, e As System.EventArgs) Handles RestartBtn.Click

        Call Restart()
        Close()
        MainForm.Close()

    End Sub

    Private Sub NoBtn_Click(sender As System.Object, e As System.EventArgs) Handles NoBtn.Click

        MainForm._AddToLog("Computer was NOT Restarted")
        MsgBox("Changes have been made to your system to optimize functionality for SCO WebCapture." & vbNewLine &
               "Please restart your workstation before using SCO.")
        Close()

    End Sub
End Class
