<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.ExtButton = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.InstallButton = New System.Windows.Forms.Button()
        Me.MainInfo = New System.Windows.Forms.Label()
        Me.RangerLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstallInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MainInfoTB = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExtButton
        '
        Me.ExtButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtButton.Location = New System.Drawing.Point(392, 171)
        Me.ExtButton.Name = "ExtButton"
        Me.ExtButton.Size = New System.Drawing.Size(75, 23)
        Me.ExtButton.TabIndex = 2
        Me.ExtButton.Text = "Exit"
        Me.ExtButton.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 91)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(455, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 3
        '
        'InstallButton
        '
        Me.InstallButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InstallButton.Location = New System.Drawing.Point(12, 171)
        Me.InstallButton.Name = "InstallButton"
        Me.InstallButton.Size = New System.Drawing.Size(140, 23)
        Me.InstallButton.TabIndex = 1
        Me.InstallButton.Text = "InstallButton"
        Me.InstallButton.UseVisualStyleBackColor = True
        '
        'MainInfo
        '
        Me.MainInfo.AutoSize = True
        Me.MainInfo.Location = New System.Drawing.Point(9, 37)
        Me.MainInfo.Name = "MainInfo"
        Me.MainInfo.Size = New System.Drawing.Size(53, 15)
        Me.MainInfo.TabIndex = 4
        Me.MainInfo.Text = "MainInfo"
        '
        'RangerLabel
        '
        Me.RangerLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RangerLabel.AutoSize = True
        Me.RangerLabel.Location = New System.Drawing.Point(9, 208)
        Me.RangerLabel.Name = "RangerLabel"
        Me.RangerLabel.Size = New System.Drawing.Size(72, 15)
        Me.RangerLabel.TabIndex = 5
        Me.RangerLabel.Text = "Ranger For "
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(391, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "2016@quarevo"
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(9, 126)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(73, 15)
        Me.StatusLabel.TabIndex = 7
        Me.StatusLabel.Text = "StatusLabel"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(479, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.AboutToolStripMenuItem.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InstallInformationToolStripMenuItem})
        Me.AboutToolStripMenuItem.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutToolStripMenuItem.ForeColor = System.Drawing.SystemColors.MenuText
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'InstallInformationToolStripMenuItem
        '
        Me.InstallInformationToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.InstallInformationToolStripMenuItem.ForeColor = System.Drawing.SystemColors.MenuText
        Me.InstallInformationToolStripMenuItem.Name = "InstallInformationToolStripMenuItem"
        Me.InstallInformationToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.InstallInformationToolStripMenuItem.Text = "Installation Information"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = Global.FennoRix.My.Resources.Resources.Quarevo_Blocks
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(12, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(123, 29)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'MainInfoTB
        '
        Me.MainInfoTB.BackColor = System.Drawing.SystemColors.Control
        Me.MainInfoTB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainInfoTB.Location = New System.Drawing.Point(12, 40)
        Me.MainInfoTB.Multiline = True
        Me.MainInfoTB.Name = "MainInfoTB"
        Me.MainInfoTB.Size = New System.Drawing.Size(455, 45)
        Me.MainInfoTB.TabIndex = 11
        Me.MainInfoTB.Text = "MainInfo"
        '
        'MainForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(479, 232)
        Me.Controls.Add(Me.MainInfoTB)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RangerLabel)
        Me.Controls.Add(Me.MainInfo)
        Me.Controls.Add(Me.InstallButton)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ExtButton)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FennoRix"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExtButton As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents InstallButton As Button
    Friend WithEvents MainInfo As Label
    Friend WithEvents RangerLabel As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents StatusLabel As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InstallInformationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents MainInfoTB As TextBox
End Class
