''' <summary>
''' Shows this form, fills ErrorText with MainForm's stored exception message, and puts the caret at
''' its start.
''' </summary>
Public Class ErrorMessage

   Private Sub ErrorMessage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

   End Sub

   Public Sub UpdateErrors()
      MyBase.Show()
      ErrorText.Text = MainForm._ExceptionMessage
      ErrorText.Update()
      ErrorText.SelectionStart = 0

   End Sub
End Class
