<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckForUpdateForm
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
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.DownloadLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageLabel.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DownloadLinkLabel
        '
        Me.DownloadLinkLabel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DownloadLinkLabel.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.DownloadLinkLabel.Name = "DownloadLinkLabel"
        Me.DownloadLinkLabel.Size = New System.Drawing.Size(560, 40)
        Me.DownloadLinkLabel.TabIndex = 1
        Me.DownloadLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckForUpdateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 200)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.DownloadLinkLabel)
        Me.Name = "CheckForUpdateForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "تحديث البرنامج"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MessageLabel As Label
    Friend WithEvents DownloadLinkLabel As LinkLabel
End Class
