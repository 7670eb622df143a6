<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorMessage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErrorMessage))
      Me.ErrorText = New System.Windows.Forms.TextBox()
      Me.SuspendLayout()
      '
      'ErrorText
      '
      Me.ErrorText.BackColor = System.Drawing.SystemColors.ControlLight
      Me.ErrorText.Dock = System.Windows.Forms.DockStyle.Fill
      Me.ErrorText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ErrorText.Location = New System.Drawing.Point(0, 0)
      Me.ErrorText.Multiline = True
      Me.ErrorText.Name = "ErrorText"
      Me.ErrorText.ReadOnly = True
      Me.ErrorText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      Me.ErrorText.Size = New System.Drawing.Size(476, 268)
      Me.ErrorText.TabIndex = 2
      '
      'ErrorMessage
      '
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
      Me.ClientSize = New System.Drawing.Size(476, 268)
      Me.Controls.Add(Me.ErrorText)
      Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Name = "ErrorMessage"
      Me.Text = "FennoRix - Error!"
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents ErrorText As System.Windows.Forms.TextBox
End Class
