<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mediaplayer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mediaplayer))
        Me.IconPictureBox1 = New FontAwesome.Sharp.IconPictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RMediaPlayer1 = New RMediaPlayer()
        CType(Me.IconPictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IconPictureBox1
        '
        Me.IconPictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.IconPictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.IconPictureBox1.ForeColor = System.Drawing.Color.Red
        Me.IconPictureBox1.IconChar = FontAwesome.Sharp.IconChar.ExclamationTriangle
        Me.IconPictureBox1.IconColor = System.Drawing.Color.Red
        Me.IconPictureBox1.IconFont = FontAwesome.Sharp.IconFont.Auto
        Me.IconPictureBox1.IconSize = 228
        Me.IconPictureBox1.Location = New System.Drawing.Point(655, 165)
        Me.IconPictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.IconPictureBox1.Name = "IconPictureBox1"
        Me.IconPictureBox1.Size = New System.Drawing.Size(235, 228)
        Me.IconPictureBox1.TabIndex = 2
        Me.IconPictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(87, 458)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(1257, 228)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "عزيزي الطالب :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "لقد قام المعلم بجهد كبير لايصال هذا العلم لك وله حق الاحتفاظ به ومنع مشارك" &
    "ته او تسجيله ." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "يرجى اغلاق كافة برامج التسجيل والتو" &
    "اصل عن بعد فورا من خلال  Task manager"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RMediaPlayer1
        '
        Me.RMediaPlayer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RMediaPlayer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RMediaPlayer1.IconsColor = System.Drawing.Color.Blue
        Me.RMediaPlayer1.Location = New System.Drawing.Point(0, 0)
        Me.RMediaPlayer1.Margin = New System.Windows.Forms.Padding(5)
        Me.RMediaPlayer1.Myplayerlogo = Nothing
        Me.RMediaPlayer1.MyPlaylist = CType(resources.GetObject("RMediaPlayer1.MyPlaylist"), System.Collections.Generic.List(Of String))
        Me.RMediaPlayer1.Name = "RMediaPlayer1"
        Me.RMediaPlayer1.Size = New System.Drawing.Size(1579, 937)
        Me.RMediaPlayer1.TabIndex = 0
        Me.RMediaPlayer1.ViemeoURL = Nothing
        '
        'Mediaplayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1579, 937)
        Me.Controls.Add(Me.RMediaPlayer1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.IconPictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimumSize = New System.Drawing.Size(1594, 974)
        Me.Name = "Mediaplayer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.IconPictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RMediaPlayer1 As RMediaPlayer
    Friend WithEvents IconPictureBox1 As FontAwesome.Sharp.IconPictureBox
    Friend WithEvents Label2 As Label
End Class
