<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RMediaPlayer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolsPanel = New System.Windows.Forms.Panel()
        Me.BackwordIconButton = New FontAwesome.Sharp.IconButton()
        Me.PlayPauseBtn = New FontAwesome.Sharp.IconButton()
        Me.myTrackBar = New System.Windows.Forms.TrackBar()
        Me.ForwardIconButton = New FontAwesome.Sharp.IconButton()
        Me.SoundIconButton = New FontAwesome.Sharp.IconButton()
        Me.ValumTrackBar = New System.Windows.Forms.TrackBar()
        Me.AudioVolumeLabel1 = New System.Windows.Forms.Label()
        Me.fromStartlabel1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TotalTimeLabel = New System.Windows.Forms.Label()
        Me.SettingsIconButton = New FontAwesome.Sharp.IconButton()
        Me.FullScreenIconButton = New FontAwesome.Sharp.IconButton()
        Me.DisplayPanel = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.الجودةToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.السرعةToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.X15ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.الافتراضيToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.QToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.السرعةToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.X2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X15ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.KillAllProcessesTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolsPanel.SuspendLayout()
        CType(Me.myTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValumTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DisplayPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolsPanel
        '
        Me.ToolsPanel.BackColor = System.Drawing.Color.Transparent
        Me.ToolsPanel.Controls.Add(Me.BackwordIconButton)
        Me.ToolsPanel.Controls.Add(Me.PlayPauseBtn)
        Me.ToolsPanel.Controls.Add(Me.myTrackBar)
        Me.ToolsPanel.Controls.Add(Me.ForwardIconButton)
        Me.ToolsPanel.Controls.Add(Me.SoundIconButton)
        Me.ToolsPanel.Controls.Add(Me.ValumTrackBar)
        Me.ToolsPanel.Controls.Add(Me.AudioVolumeLabel1)
        Me.ToolsPanel.Controls.Add(Me.fromStartlabel1)
        Me.ToolsPanel.Controls.Add(Me.Label1)
        Me.ToolsPanel.Controls.Add(Me.TotalTimeLabel)
        Me.ToolsPanel.Controls.Add(Me.SettingsIconButton)
        Me.ToolsPanel.Controls.Add(Me.FullScreenIconButton)
        Me.ToolsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolsPanel.Location = New System.Drawing.Point(0, 675)
        Me.ToolsPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolsPanel.Name = "ToolsPanel"
        Me.ToolsPanel.Size = New System.Drawing.Size(1157, 49)
        Me.ToolsPanel.TabIndex = 1
        '
        'BackwordIconButton
        '
        Me.BackwordIconButton.Dock = System.Windows.Forms.DockStyle.Left
        Me.BackwordIconButton.FlatAppearance.BorderSize = 0
        Me.BackwordIconButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BackwordIconButton.ForeColor = System.Drawing.Color.DodgerBlue
        Me.BackwordIconButton.IconChar = FontAwesome.Sharp.IconChar.Backward
        Me.BackwordIconButton.IconColor = System.Drawing.Color.RoyalBlue
        Me.BackwordIconButton.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.BackwordIconButton.IconSize = 32
        Me.BackwordIconButton.Location = New System.Drawing.Point(59, 0)
        Me.BackwordIconButton.Margin = New System.Windows.Forms.Padding(4)
        Me.BackwordIconButton.Name = "BackwordIconButton"
        Me.BackwordIconButton.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.BackwordIconButton.Size = New System.Drawing.Size(59, 49)
        Me.BackwordIconButton.TabIndex = 1
        Me.BackwordIconButton.UseVisualStyleBackColor = True
        '
        'PlayPauseBtn
        '
        Me.PlayPauseBtn.BackColor = System.Drawing.Color.Transparent
        Me.PlayPauseBtn.Dock = System.Windows.Forms.DockStyle.Left
        Me.PlayPauseBtn.FlatAppearance.BorderSize = 0
        Me.PlayPauseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PlayPauseBtn.ForeColor = System.Drawing.Color.DodgerBlue
        Me.PlayPauseBtn.IconChar = FontAwesome.Sharp.IconChar.Play
        Me.PlayPauseBtn.IconColor = System.Drawing.Color.RoyalBlue
        Me.PlayPauseBtn.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.PlayPauseBtn.IconSize = 32
        Me.PlayPauseBtn.Location = New System.Drawing.Point(0, 0)
        Me.PlayPauseBtn.Margin = New System.Windows.Forms.Padding(4)
        Me.PlayPauseBtn.Name = "PlayPauseBtn"
        Me.PlayPauseBtn.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.PlayPauseBtn.Size = New System.Drawing.Size(59, 49)
        Me.PlayPauseBtn.TabIndex = 0
        Me.PlayPauseBtn.UseVisualStyleBackColor = False
        '
        'myTrackBar
        '
        Me.myTrackBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myTrackBar.BackColor = System.Drawing.SystemColors.Control
        Me.myTrackBar.Location = New System.Drawing.Point(125, -6)
        Me.myTrackBar.Margin = New System.Windows.Forms.Padding(4)
        Me.myTrackBar.Name = "myTrackBar"
        Me.myTrackBar.Size = New System.Drawing.Size(364, 56)
        Me.myTrackBar.TabIndex = 2
        Me.myTrackBar.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'ForwardIconButton
        '
        Me.ForwardIconButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.ForwardIconButton.FlatAppearance.BorderSize = 0
        Me.ForwardIconButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ForwardIconButton.ForeColor = System.Drawing.Color.DodgerBlue
        Me.ForwardIconButton.IconChar = FontAwesome.Sharp.IconChar.Forward
        Me.ForwardIconButton.IconColor = System.Drawing.Color.RoyalBlue
        Me.ForwardIconButton.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.ForwardIconButton.IconSize = 32
        Me.ForwardIconButton.Location = New System.Drawing.Point(496, 0)
        Me.ForwardIconButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ForwardIconButton.Name = "ForwardIconButton"
        Me.ForwardIconButton.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.ForwardIconButton.Size = New System.Drawing.Size(59, 49)
        Me.ForwardIconButton.TabIndex = 3
        Me.ForwardIconButton.UseVisualStyleBackColor = True
        '
        'SoundIconButton
        '
        Me.SoundIconButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.SoundIconButton.FlatAppearance.BorderSize = 0
        Me.SoundIconButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SoundIconButton.ForeColor = System.Drawing.Color.DodgerBlue
        Me.SoundIconButton.IconChar = FontAwesome.Sharp.IconChar.VolumeHigh
        Me.SoundIconButton.IconColor = System.Drawing.Color.RoyalBlue
        Me.SoundIconButton.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.SoundIconButton.IconSize = 32
        Me.SoundIconButton.Location = New System.Drawing.Point(555, 0)
        Me.SoundIconButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SoundIconButton.Name = "SoundIconButton"
        Me.SoundIconButton.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.SoundIconButton.Size = New System.Drawing.Size(59, 49)
        Me.SoundIconButton.TabIndex = 7
        Me.SoundIconButton.UseVisualStyleBackColor = True
        '
        'ValumTrackBar
        '
        Me.ValumTrackBar.BackColor = System.Drawing.SystemColors.Control
        Me.ValumTrackBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ValumTrackBar.Location = New System.Drawing.Point(614, 0)
        Me.ValumTrackBar.Margin = New System.Windows.Forms.Padding(4)
        Me.ValumTrackBar.Name = "ValumTrackBar"
        Me.ValumTrackBar.Size = New System.Drawing.Size(189, 49)
        Me.ValumTrackBar.TabIndex = 6
        '
        'AudioVolumeLabel1
        '
        Me.AudioVolumeLabel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.AudioVolumeLabel1.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.AudioVolumeLabel1.Location = New System.Drawing.Point(803, 0)
        Me.AudioVolumeLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AudioVolumeLabel1.Name = "AudioVolumeLabel1"
        Me.AudioVolumeLabel1.Size = New System.Drawing.Size(51, 49)
        Me.AudioVolumeLabel1.TabIndex = 8
        Me.AudioVolumeLabel1.Text = "100"
        Me.AudioVolumeLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fromStartlabel1
        '
        Me.fromStartlabel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.fromStartlabel1.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.fromStartlabel1.Location = New System.Drawing.Point(854, 0)
        Me.fromStartlabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.fromStartlabel1.Name = "fromStartlabel1"
        Me.fromStartlabel1.Size = New System.Drawing.Size(89, 49)
        Me.fromStartlabel1.TabIndex = 9
        Me.fromStartlabel1.Text = "1:52:23"
        Me.fromStartlabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(943, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 49)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "/"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TotalTimeLabel
        '
        Me.TotalTimeLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.TotalTimeLabel.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.TotalTimeLabel.Location = New System.Drawing.Point(959, 0)
        Me.TotalTimeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TotalTimeLabel.Name = "TotalTimeLabel"
        Me.TotalTimeLabel.Size = New System.Drawing.Size(80, 49)
        Me.TotalTimeLabel.TabIndex = 11
        Me.TotalTimeLabel.Text = "1:52:23"
        Me.TotalTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SettingsIconButton
        '
        Me.SettingsIconButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.SettingsIconButton.FlatAppearance.BorderSize = 0
        Me.SettingsIconButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SettingsIconButton.ForeColor = System.Drawing.Color.DodgerBlue
        Me.SettingsIconButton.IconChar = FontAwesome.Sharp.IconChar.Ellipsis
        Me.SettingsIconButton.IconColor = System.Drawing.Color.RoyalBlue
        Me.SettingsIconButton.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.SettingsIconButton.IconSize = 32
        Me.SettingsIconButton.Location = New System.Drawing.Point(1039, 0)
        Me.SettingsIconButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SettingsIconButton.Name = "SettingsIconButton"
        Me.SettingsIconButton.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.SettingsIconButton.Size = New System.Drawing.Size(59, 49)
        Me.SettingsIconButton.TabIndex = 5
        Me.SettingsIconButton.UseVisualStyleBackColor = True
        '
        'FullScreenIconButton
        '
        Me.FullScreenIconButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.FullScreenIconButton.FlatAppearance.BorderSize = 0
        Me.FullScreenIconButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FullScreenIconButton.ForeColor = System.Drawing.Color.DodgerBlue
        Me.FullScreenIconButton.IconChar = FontAwesome.Sharp.IconChar.Expand
        Me.FullScreenIconButton.IconColor = System.Drawing.Color.RoyalBlue
        Me.FullScreenIconButton.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.FullScreenIconButton.IconSize = 32
        Me.FullScreenIconButton.Location = New System.Drawing.Point(1098, 0)
        Me.FullScreenIconButton.Margin = New System.Windows.Forms.Padding(4)
        Me.FullScreenIconButton.Name = "FullScreenIconButton"
        Me.FullScreenIconButton.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.FullScreenIconButton.Size = New System.Drawing.Size(59, 49)
        Me.FullScreenIconButton.TabIndex = 4
        Me.FullScreenIconButton.UseVisualStyleBackColor = True
        '
        'DisplayPanel
        '
        Me.DisplayPanel.BackColor = System.Drawing.Color.Transparent
        Me.DisplayPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.DisplayPanel.Controls.Add(Me.PictureBox1)
        Me.DisplayPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DisplayPanel.Location = New System.Drawing.Point(0, 0)
        Me.DisplayPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.DisplayPanel.Name = "DisplayPanel"
        Me.DisplayPanel.Size = New System.Drawing.Size(1157, 675)
        Me.DisplayPanel.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(447, 215)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(264, 245)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'الجودةToolStripMenuItem
        '
        Me.الجودةToolStripMenuItem.Name = "الجودةToolStripMenuItem"
        Me.الجودةToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.الجودةToolStripMenuItem.Text = "الجودة"
        '
        'السرعةToolStripMenuItem
        '
        Me.السرعةToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.X15ToolStripMenuItem1, Me.الافتراضيToolStripMenuItem})
        Me.السرعةToolStripMenuItem.Name = "السرعةToolStripMenuItem"
        Me.السرعةToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.السرعةToolStripMenuItem.Text = "السرعة"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(151, 26)
        Me.ToolStripMenuItem2.Text = "X 2"
        '
        'X15ToolStripMenuItem1
        '
        Me.X15ToolStripMenuItem1.Name = "X15ToolStripMenuItem1"
        Me.X15ToolStripMenuItem1.Size = New System.Drawing.Size(151, 26)
        Me.X15ToolStripMenuItem1.Text = "X 1.5"
        '
        'الافتراضيToolStripMenuItem
        '
        Me.الافتراضيToolStripMenuItem.Name = "الافتراضيToolStripMenuItem"
        Me.الافتراضيToolStripMenuItem.Size = New System.Drawing.Size(151, 26)
        Me.الافتراضيToolStripMenuItem.Text = "الافتراضي"
        '
        'ContextMenuStrip
        '
        Me.ContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QToolStripMenuItem1, Me.السرعةToolStripMenuItem1})
        Me.ContextMenuStrip.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip.Size = New System.Drawing.Size(211, 80)
        '
        'QToolStripMenuItem1
        '
        Me.QToolStripMenuItem1.Name = "QToolStripMenuItem1"
        Me.QToolStripMenuItem1.Size = New System.Drawing.Size(210, 24)
        Me.QToolStripMenuItem1.Text = "الجودة"
        '
        'السرعةToolStripMenuItem1
        '
        Me.السرعةToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.X2ToolStripMenuItem, Me.X15ToolStripMenuItem, Me.DToolStripMenuItem1})
        Me.السرعةToolStripMenuItem1.Name = "السرعةToolStripMenuItem1"
        Me.السرعةToolStripMenuItem1.Size = New System.Drawing.Size(210, 24)
        Me.السرعةToolStripMenuItem1.Text = "السرعة"
        '
        'X2ToolStripMenuItem
        '
        Me.X2ToolStripMenuItem.Name = "X2ToolStripMenuItem"
        Me.X2ToolStripMenuItem.Size = New System.Drawing.Size(151, 26)
        Me.X2ToolStripMenuItem.Text = "X 2"
        '
        'X15ToolStripMenuItem
        '
        Me.X15ToolStripMenuItem.Name = "X15ToolStripMenuItem"
        Me.X15ToolStripMenuItem.Size = New System.Drawing.Size(151, 26)
        Me.X15ToolStripMenuItem.Text = "X 1.5"
        '
        'DToolStripMenuItem1
        '
        Me.DToolStripMenuItem1.Name = "DToolStripMenuItem1"
        Me.DToolStripMenuItem1.Size = New System.Drawing.Size(151, 26)
        Me.DToolStripMenuItem1.Text = "الافتراضي"
        '
        'KillAllProcessesTimer
        '
        Me.KillAllProcessesTimer.Enabled = True
        Me.KillAllProcessesTimer.Interval = 10000
        '
        'RMediaPlayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.DisplayPanel)
        Me.Controls.Add(Me.ToolsPanel)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "RMediaPlayer"
        Me.Size = New System.Drawing.Size(1157, 724)
        Me.ToolsPanel.ResumeLayout(False)
        Me.ToolsPanel.PerformLayout()
        CType(Me.myTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValumTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DisplayPanel.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolsPanel As Panel
    Friend WithEvents FullScreenIconButton As FontAwesome.Sharp.IconButton
    Friend WithEvents SettingsIconButton As FontAwesome.Sharp.IconButton
    Friend WithEvents TotalTimeLabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents fromStartlabel1 As Label
    Friend WithEvents SoundIconButton As FontAwesome.Sharp.IconButton
    Friend WithEvents AudioVolumeLabel1 As Label
    Friend WithEvents ValumTrackBar As TrackBar
    Friend WithEvents ForwardIconButton As FontAwesome.Sharp.IconButton
    Friend WithEvents myTrackBar As TrackBar
    Friend WithEvents BackwordIconButton As FontAwesome.Sharp.IconButton
    Friend WithEvents PlayPauseBtn As FontAwesome.Sharp.IconButton
    Friend WithEvents DisplayPanel As Panel
    Friend WithEvents الجودةToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents السرعةToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents X15ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents الافتراضيToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip As ContextMenuStrip
    Friend WithEvents QToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents السرعةToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents X2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X15ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents KillAllProcessesTimer As Timer
    Friend WithEvents PictureBox1 As PictureBox
End Class
