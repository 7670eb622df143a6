<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReSt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReSt))
        Me.RestartInfo = New System.Windows.Forms.Label()
        Me.RestartBtn = New System.Windows.Forms.Button()
        Me.NoBtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'RestartInfo
        '
        Me.RestartInfo.AutoSize = True
        Me.RestartInfo.Location = New System.Drawing.Point(13, 13)
        Me.RestartInfo.Name = "RestartInfo"
        Me.RestartInfo.Size = New System.Drawing.Size(0, 15)
        Me.RestartInfo.TabIndex = 0
        '
        'RestartBtn
        '
        Me.RestartBtn.Location = New System.Drawing.Point(12, 80)
        Me.RestartBtn.Name = "RestartBtn"
        Me.RestartBtn.Size = New System.Drawing.Size(75, 23)
        Me.RestartBtn.TabIndex = 1
        Me.RestartBtn.Text = "Yes"
        Me.RestartBtn.UseVisualStyleBackColor = True
        '
        'NoBtn
        '
        Me.NoBtn.Location = New System.Drawing.Point(364, 80)
        Me.NoBtn.Name = "NoBtn"
        Me.NoBtn.Size = New System.Drawing.Size(75, 23)
        Me.NoBtn.TabIndex = 2
        Me.NoBtn.Text = "No"
        Me.NoBtn.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(386, 75)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Installation complete." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Changes have been made which require a restart of your workstation." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please make sure you save any" & _
            " open files before restarting." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Would you like to restart now?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ReSt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(451, 115)
        Me.Controls.Add(Me.NoBtn)
        Me.Controls.Add(Me.RestartBtn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RestartInfo)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ReSt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FennoRix Complete: Please Restart Computer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RestartInfo As System.Windows.Forms.Label
    Friend WithEvents RestartBtn As System.Windows.Forms.Button
    Friend WithEvents NoBtn As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
