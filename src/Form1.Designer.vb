<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                Select Case True
                    Case components IsNot Nothing
                        components.Dispose()
                End Select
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.FileSavedTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ThemeControl = New App.Shared.EvolveThemeControl()
        Me.LoginInfoPanel = New System.Windows.Forms.Panel()
        Me.OkButton = New App.Shared.EvolveButton()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordHeaderLabel = New System.Windows.Forms.Label()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.UsernameCaptionLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.UnlockHexTextBox = New System.Windows.Forms.RichTextBox()
        Me.ChecksumValueLabel = New System.Windows.Forms.Label()
        Me.ChecksumLabel = New System.Windows.Forms.Label()
        Me.SelraliaButton = New System.Windows.Forms.Button()
        Me.HavenButton = New System.Windows.Forms.Button()
        Me.FileSavedProgressBar = New System.Windows.Forms.ProgressBar()
        Me.SaveInfoPanel = New System.Windows.Forms.Panel()
        Me.MissionsLabel = New System.Windows.Forms.Label()
        Me.MissionsPictureBox = New System.Windows.Forms.PictureBox()
        Me.MissionsPanel = New System.Windows.Forms.Panel()
        Me.LimitLabel = New System.Windows.Forms.Label()
        Me.LimitPictureBox = New System.Windows.Forms.PictureBox()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.SaveButton = New App.Shared.EvolveButton()
        Me.OpenButton = New App.Shared.EvolveButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ControlBox = New App.Shared.EvolveControlBox()
        Me.MissionsHexTextBox = New System.Windows.Forms.RichTextBox()
        Me.GroupLabel = New System.Windows.Forms.Label()
        Me.StrikesLabel = New System.Windows.Forms.Label()
        Me.LoggedInPanel = New System.Windows.Forms.Panel()
        Me.UsernameLabel = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.ThemeControl.SuspendLayout()
        Me.LoginInfoPanel.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SaveInfoPanel.SuspendLayout()
        CType(Me.MissionsPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LimitPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        Me.LoggedInPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ThemeControl
        '
        Me.ThemeControl.BorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ThemeControl.Children = New App.Shared.EvolveControl(-1) {}
        Me.ThemeControl.Controls.Add(Me.LoginInfoPanel)
        Me.ThemeControl.Controls.Add(Me.LogoPictureBox)
        Me.ThemeControl.Controls.Add(Me.UnlockHexTextBox)
        Me.ThemeControl.Controls.Add(Me.ChecksumValueLabel)
        Me.ThemeControl.Controls.Add(Me.ChecksumLabel)
        Me.ThemeControl.Controls.Add(Me.SelraliaButton)
        Me.ThemeControl.Controls.Add(Me.HavenButton)
        Me.ThemeControl.Controls.Add(Me.FileSavedProgressBar)
        Me.ThemeControl.Controls.Add(Me.SaveInfoPanel)
        Me.ThemeControl.Controls.Add(Me.SaveButton)
        Me.ThemeControl.Controls.Add(Me.OpenButton)
        Me.ThemeControl.Controls.Add(Me.StatusStrip)
        Me.ThemeControl.Controls.Add(Me.ControlBox)
        Me.ThemeControl.Controls.Add(Me.MissionsHexTextBox)
        Me.ThemeControl.Controls.Add(Me.GroupLabel)
        Me.ThemeControl.Controls.Add(Me.StrikesLabel)
        Me.ThemeControl.Controls.Add(Me.LoggedInPanel)
        Me.ThemeControl.Description = ""
        Me.ThemeControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThemeControl.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.ThemeControl.Image = Nothing
        Me.ThemeControl.Location = New System.Drawing.Point(0, 0)
        Me.ThemeControl.MinimumSize = New System.Drawing.Size(80, 55)
        Me.ThemeControl.Movable = True
        Me.ThemeControl.Name = "ThemeControl"
        Me.ThemeControl.NoRounding = False
        Me.ThemeControl.Sizable = True
        Me.ThemeControl.Size = New System.Drawing.Size(575, 338)
        Me.ThemeControl.SmartBounds = True
        Me.ThemeControl.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.ThemeControl.TabIndex = 0
        Me.ThemeControl.Text = "ThemeControl"
        Me.ThemeControl.TransparencyKey = System.Drawing.Color.Empty
        Me.ThemeControl.Transparent = False
        '
        'LoginInfoPanel
        '
        Me.LoginInfoPanel.BackColor = System.Drawing.Color.Black
        Me.LoginInfoPanel.Controls.Add(Me.OkButton)
        Me.LoginInfoPanel.Controls.Add(Me.PasswordTextBox)
        Me.LoginInfoPanel.Controls.Add(Me.PasswordHeaderLabel)
        Me.LoginInfoPanel.Controls.Add(Me.UsernameTextBox)
        Me.LoginInfoPanel.Controls.Add(Me.UsernameCaptionLabel)
        Me.LoginInfoPanel.Controls.Add(Me.TitleLabel)
        Me.LoginInfoPanel.ForeColor = System.Drawing.Color.White
        Me.LoginInfoPanel.Location = New System.Drawing.Point(427, 33)
        Me.LoginInfoPanel.Name = "LoginInfoPanel"
        Me.LoginInfoPanel.Size = New System.Drawing.Size(143, 150)
        Me.LoginInfoPanel.TabIndex = 203
        '
        'OkButton
        '
        Me.OkButton.Children = New App.Shared.EvolveControl(-1) {}
        Me.OkButton.Description = ""
        Me.OkButton.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.OkButton.Image = Nothing
        Me.OkButton.Location = New System.Drawing.Point(21, 114)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.NoRounding = False
        Me.OkButton.Size = New System.Drawing.Size(102, 26)
        Me.OkButton.TabIndex = 5
        Me.OkButton.Text = "OK"
        Me.OkButton.Transparent = True
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PasswordTextBox.Location = New System.Drawing.Point(7, 87)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.PasswordTextBox.Size = New System.Drawing.Size(129, 16)
        Me.PasswordTextBox.TabIndex = 4
        Me.PasswordTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PasswordHeaderLabel
        '
        Me.PasswordHeaderLabel.AutoSize = True
        Me.PasswordHeaderLabel.Location = New System.Drawing.Point(8, 69)
        Me.PasswordHeaderLabel.Name = "PasswordHeaderLabel"
        Me.PasswordHeaderLabel.Size = New System.Drawing.Size(57, 15)
        Me.PasswordHeaderLabel.TabIndex = 3
        Me.PasswordHeaderLabel.Text = "Your Unique Code"
        '
        'UsernameTextBox
        '
        Me.UsernameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UsernameTextBox.Location = New System.Drawing.Point(7, 48)
        Me.UsernameTextBox.Name = "UsernameTextBox"
        Me.UsernameTextBox.Size = New System.Drawing.Size(129, 16)
        Me.UsernameTextBox.TabIndex = 2
        Me.UsernameTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'UsernameCaptionLabel
        '
        Me.UsernameCaptionLabel.AutoSize = True
        Me.UsernameCaptionLabel.Location = New System.Drawing.Point(8, 30)
        Me.UsernameCaptionLabel.Name = "UsernameCaptionLabel"
        Me.UsernameCaptionLabel.Size = New System.Drawing.Size(60, 15)
        Me.UsernameCaptionLabel.TabIndex = 1
        Me.UsernameCaptionLabel.Text = "Discord Name"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.Location = New System.Drawing.Point(3, 1)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(138, 20)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Login Required"
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.LogoPictureBox.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.LogoPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.LogoPictureBox.Location = New System.Drawing.Point(0, 181)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(575, 133)
        Me.LogoPictureBox.TabIndex = 202
        Me.LogoPictureBox.TabStop = False
        '
        'UnlockHexTextBox
        '
        Me.UnlockHexTextBox.Location = New System.Drawing.Point(631, 88)
        Me.UnlockHexTextBox.Name = "UnlockHexTextBox"
        Me.UnlockHexTextBox.Size = New System.Drawing.Size(100, 96)
        Me.UnlockHexTextBox.TabIndex = 175
        Me.UnlockHexTextBox.Text = resources.GetString("UnlockHexTextBox.Text")
        '
        'ChecksumValueLabel
        '
        Me.ChecksumValueLabel.AutoSize = True
        Me.ChecksumValueLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChecksumValueLabel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChecksumValueLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ChecksumValueLabel.Location = New System.Drawing.Point(190, 319)
        Me.ChecksumValueLabel.Name = "ChecksumValueLabel"
        Me.ChecksumValueLabel.Size = New System.Drawing.Size(63, 15)
        Me.ChecksumValueLabel.TabIndex = 201
        Me.ChecksumValueLabel.Text = "Disabled"
        Me.ChecksumValueLabel.Visible = False
        '
        'ChecksumLabel
        '
        Me.ChecksumLabel.AutoSize = True
        Me.ChecksumLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChecksumLabel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChecksumLabel.ForeColor = System.Drawing.Color.Silver
        Me.ChecksumLabel.Location = New System.Drawing.Point(119, 319)
        Me.ChecksumLabel.Name = "ChecksumLabel"
        Me.ChecksumLabel.Size = New System.Drawing.Size(74, 15)
        Me.ChecksumLabel.TabIndex = 200
        Me.ChecksumLabel.Text = "Checksum:"
        Me.ChecksumLabel.Visible = False
        '
        'SelraliaButton
        '
        Me.SelraliaButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SelraliaButton.BackgroundImage = CType(resources.GetObject("SelraliaButton.BackgroundImage"), System.Drawing.Image)
        Me.SelraliaButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SelraliaButton.FlatAppearance.BorderSize = 0
        Me.SelraliaButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SelraliaButton.Location = New System.Drawing.Point(443, 318)
        Me.SelraliaButton.Name = "SelraliaButton"
        Me.SelraliaButton.Size = New System.Drawing.Size(120, 17)
        Me.SelraliaButton.TabIndex = 198
        Me.SelraliaButton.UseVisualStyleBackColor = False
        '
        'HavenButton
        '
        Me.HavenButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.HavenButton.BackgroundImage = CType(resources.GetObject("HavenButton.BackgroundImage"), System.Drawing.Image)
        Me.HavenButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.HavenButton.FlatAppearance.BorderSize = 0
        Me.HavenButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HavenButton.Location = New System.Drawing.Point(335, 318)
        Me.HavenButton.Name = "HavenButton"
        Me.HavenButton.Size = New System.Drawing.Size(102, 17)
        Me.HavenButton.TabIndex = 199
        Me.HavenButton.UseVisualStyleBackColor = False
        '
        'FileSavedProgressBar
        '
        Me.FileSavedProgressBar.Location = New System.Drawing.Point(192, 30)
        Me.FileSavedProgressBar.Name = "FileSavedProgressBar"
        Me.FileSavedProgressBar.Size = New System.Drawing.Size(31, 10)
        Me.FileSavedProgressBar.TabIndex = 166
        Me.FileSavedProgressBar.Visible = False
        '
        'SaveInfoPanel
        '
        Me.SaveInfoPanel.BackColor = System.Drawing.Color.Transparent
        Me.SaveInfoPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SaveInfoPanel.Controls.Add(Me.MissionsLabel)
        Me.SaveInfoPanel.Controls.Add(Me.MissionsPictureBox)
        Me.SaveInfoPanel.Controls.Add(Me.MissionsPanel)
        Me.SaveInfoPanel.Controls.Add(Me.LimitLabel)
        Me.SaveInfoPanel.Controls.Add(Me.LimitPictureBox)
        Me.SaveInfoPanel.Controls.Add(Me.ContentPanel)
        Me.SaveInfoPanel.Location = New System.Drawing.Point(3, 64)
        Me.SaveInfoPanel.Name = "SaveInfoPanel"
        Me.SaveInfoPanel.Size = New System.Drawing.Size(570, 119)
        Me.SaveInfoPanel.TabIndex = 4
        Me.SaveInfoPanel.Visible = False
        '
        'MissionsLabel
        '
        Me.MissionsLabel.AutoSize = True
        Me.MissionsLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MissionsLabel.Location = New System.Drawing.Point(272, 93)
        Me.MissionsLabel.Name = "MissionsLabel"
        Me.MissionsLabel.Size = New System.Drawing.Size(13, 15)
        Me.MissionsLabel.TabIndex = 174
        Me.MissionsLabel.Text = "Disabled"
        Me.MissionsLabel.Visible = False
        '
        'MissionsPictureBox
        '
        Me.MissionsPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.MissionsPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.MissionsPictureBox.Image = CType(resources.GetObject("MissionsPictureBox.Image"), System.Drawing.Image)
        Me.MissionsPictureBox.Location = New System.Drawing.Point(86, 75)
        Me.MissionsPictureBox.Name = "MissionsPictureBox"
        Me.MissionsPictureBox.Size = New System.Drawing.Size(180, 34)
        Me.MissionsPictureBox.TabIndex = 173
        Me.MissionsPictureBox.TabStop = False
        '
        'MissionsPanel
        '
        Me.MissionsPanel.BackColor = System.Drawing.Color.Transparent
        Me.MissionsPanel.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.MissionsPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.MissionsPanel.Location = New System.Drawing.Point(3, 3)
        Me.MissionsPanel.Name = "MissionsPanel"
        Me.MissionsPanel.Size = New System.Drawing.Size(277, 87)
        Me.MissionsPanel.TabIndex = 172
        '
        'LimitLabel
        '
        Me.LimitLabel.AutoSize = True
        Me.LimitLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LimitLabel.Location = New System.Drawing.Point(554, 93)
        Me.LimitLabel.Name = "LimitLabel"
        Me.LimitLabel.Size = New System.Drawing.Size(13, 15)
        Me.LimitLabel.TabIndex = 177
        Me.LimitLabel.Text = "Disabled"
        Me.LimitLabel.Visible = False
        '
        'LimitPictureBox
        '
        Me.LimitPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.LimitPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.LimitPictureBox.Image = CType(resources.GetObject("LimitPictureBox.Image"), System.Drawing.Image)
        Me.LimitPictureBox.Location = New System.Drawing.Point(373, 75)
        Me.LimitPictureBox.Name = "LimitPictureBox"
        Me.LimitPictureBox.Size = New System.Drawing.Size(180, 34)
        Me.LimitPictureBox.TabIndex = 176
        Me.LimitPictureBox.TabStop = False
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.ContentPanel.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.ContentPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ContentPanel.Location = New System.Drawing.Point(290, 3)
        Me.ContentPanel.Name = "ContentPanel"
        Me.ContentPanel.Size = New System.Drawing.Size(277, 87)
        Me.ContentPanel.TabIndex = 175
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.Transparent
        Me.SaveButton.Children = New App.Shared.EvolveControl(-1) {}
        Me.SaveButton.Description = ""
        Me.SaveButton.Enabled = False
        Me.SaveButton.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.SaveButton.Image = Nothing
        Me.SaveButton.Location = New System.Drawing.Point(95, 30)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.NoRounding = False
        Me.SaveButton.Size = New System.Drawing.Size(91, 28)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "Save"
        Me.SaveButton.Transparent = True
        '
        'OpenButton
        '
        Me.OpenButton.BackColor = System.Drawing.Color.Transparent
        Me.OpenButton.Children = New App.Shared.EvolveControl(-1) {}
        Me.OpenButton.Description = ""
        Me.OpenButton.Enabled = False
        Me.OpenButton.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.OpenButton.Image = Nothing
        Me.OpenButton.Location = New System.Drawing.Point(3, 30)
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.NoRounding = False
        Me.OpenButton.Size = New System.Drawing.Size(91, 28)
        Me.OpenButton.TabIndex = 2
        Me.OpenButton.Text = "Open"
        Me.OpenButton.Transparent = True
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 316)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(575, 22)
        Me.StatusStrip.TabIndex = 1
        Me.StatusStrip.Text = "StatusStrip"
        '
        'StatusLabel
        '
        Me.StatusLabel.ForeColor = System.Drawing.Color.White
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(26, 17)
        Me.StatusLabel.Text = "Idle"
        '
        'ControlBox
        '
        Me.ControlBox.Children = New App.Shared.EvolveControl(-1) {}
        Me.ControlBox.Description = ""
        Me.ControlBox.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ControlBox.Image = Nothing
        Me.ControlBox.Location = New System.Drawing.Point(506, 3)
        Me.ControlBox.MaximizeButton = False
        Me.ControlBox.MinimizeButton = True
        Me.ControlBox.Name = "ControlBox"
        Me.ControlBox.NoRounding = False
        Me.ControlBox.Size = New System.Drawing.Size(66, 16)
        Me.ControlBox.TabIndex = 0
        Me.ControlBox.Text = "ControlBox"
        Me.ControlBox.Transparent = False
        '
        'MissionsHexTextBox
        '
        Me.MissionsHexTextBox.Location = New System.Drawing.Point(187, 56)
        Me.MissionsHexTextBox.Name = "MissionsHexTextBox"
        Me.MissionsHexTextBox.Size = New System.Drawing.Size(100, 96)
        Me.MissionsHexTextBox.TabIndex = 178
        Me.MissionsHexTextBox.Text = resources.GetString("MissionsHexTextBox.Text")
        Me.MissionsHexTextBox.Visible = False
        '
        'GroupLabel
        '
        Me.GroupLabel.AutoSize = True
        Me.GroupLabel.BackColor = System.Drawing.Color.Transparent
        Me.GroupLabel.ForeColor = System.Drawing.Color.Black
        Me.GroupLabel.Location = New System.Drawing.Point(324, 48)
        Me.GroupLabel.Name = "GroupLabel"
        Me.GroupLabel.Size = New System.Drawing.Size(19, 15)
        Me.GroupLabel.TabIndex = 205
        Me.GroupLabel.Text = "Init"
        Me.GroupLabel.Visible = False
        '
        'StrikesLabel
        '
        Me.StrikesLabel.AutoSize = True
        Me.StrikesLabel.BackColor = System.Drawing.Color.Transparent
        Me.StrikesLabel.ForeColor = System.Drawing.Color.Black
        Me.StrikesLabel.Location = New System.Drawing.Point(324, 33)
        Me.StrikesLabel.Name = "StrikesLabel"
        Me.StrikesLabel.Size = New System.Drawing.Size(19, 15)
        Me.StrikesLabel.TabIndex = 204
        Me.StrikesLabel.Text = "0"
        Me.StrikesLabel.Visible = False
        '
        'LoggedInPanel
        '
        Me.LoggedInPanel.BackColor = System.Drawing.Color.Transparent
        Me.LoggedInPanel.Controls.Add(Me.UsernameLabel)
        Me.LoggedInPanel.Controls.Add(Me.InfoLabel)
        Me.LoggedInPanel.Location = New System.Drawing.Point(374, 29)
        Me.LoggedInPanel.Name = "LoggedInPanel"
        Me.LoggedInPanel.Size = New System.Drawing.Size(196, 35)
        Me.LoggedInPanel.TabIndex = 206
        Me.LoggedInPanel.Visible = False
        '
        'UsernameLabel
        '
        Me.UsernameLabel.AutoSize = True
        Me.UsernameLabel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.UsernameLabel.ForeColor = System.Drawing.Color.Lime
        Me.UsernameLabel.Location = New System.Drawing.Point(72, 10)
        Me.UsernameLabel.Name = "UsernameLabel"
        Me.UsernameLabel.Size = New System.Drawing.Size(36, 15)
        Me.UsernameLabel.TabIndex = 1
        Me.UsernameLabel.Text = "Listen"
        '
        'InfoLabel
        '
        Me.InfoLabel.AutoSize = True
        Me.InfoLabel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.InfoLabel.ForeColor = System.Drawing.Color.White
        Me.InfoLabel.Location = New System.Drawing.Point(9, 10)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(64, 15)
        Me.InfoLabel.TabIndex = 0
        Me.InfoLabel.Text = "Username"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(575, 338)
        Me.Controls.Add(Me.ThemeControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(80, 55)
        Me.Name = "Form1"
        Me.Text = "EDF2025 Mod Launcher 1.0.0"
        Me.TransparencyKey = System.Drawing.Color.Empty
        Me.ThemeControl.ResumeLayout(False)
        Me.ThemeControl.PerformLayout()
        Me.LoginInfoPanel.ResumeLayout(False)
        Me.LoginInfoPanel.PerformLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SaveInfoPanel.ResumeLayout(False)
        Me.SaveInfoPanel.PerformLayout()
        CType(Me.MissionsPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LimitPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.LoggedInPanel.ResumeLayout(False)
        Me.LoggedInPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ThemeControl As App.Shared.EvolveThemeControl
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ControlBox As App.Shared.EvolveControlBox
    Friend WithEvents SaveButton As App.Shared.EvolveButton
    Friend WithEvents OpenButton As App.Shared.EvolveButton
    Friend WithEvents SaveInfoPanel As System.Windows.Forms.Panel
    Friend WithEvents MissionsPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MissionsPanel As System.Windows.Forms.Panel
    Friend WithEvents MissionsLabel As System.Windows.Forms.Label
    Friend WithEvents FileSavedProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents FileSavedTimer As System.Windows.Forms.Timer
    Friend WithEvents ChecksumValueLabel As System.Windows.Forms.Label
    Friend WithEvents ChecksumLabel As System.Windows.Forms.Label
    Friend WithEvents SelraliaButton As System.Windows.Forms.Button
    Friend WithEvents HavenButton As System.Windows.Forms.Button
    Friend WithEvents UnlockHexTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents LimitLabel As System.Windows.Forms.Label
    Friend WithEvents LimitPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents MissionsHexTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents LoginInfoPanel As System.Windows.Forms.Panel
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UsernameCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As App.Shared.EvolveButton
    Friend WithEvents GroupLabel As System.Windows.Forms.Label
    Friend WithEvents StrikesLabel As System.Windows.Forms.Label
    Friend WithEvents LoggedInPanel As System.Windows.Forms.Panel
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents UsernameLabel As System.Windows.Forms.Label

End Class
