<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendMail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents prgSend As System.Windows.Forms.ProgressBar
    Friend WithEvents lstResult As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.prgSend = New System.Windows.Forms.ProgressBar
        Me.lstResult = New System.Windows.Forms.ListBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(8, 8)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(400, 17)
        '
        'prgSend
        '
        Me.prgSend.Location = New System.Drawing.Point(8, 32)
        Me.prgSend.Name = "prgSend"
        Me.prgSend.Size = New System.Drawing.Size(400, 20)
        '
        'lstResult
        '
        Me.lstResult.HorizontalScrollbar = True
        Me.lstResult.Location = New System.Drawing.Point(8, 60)
        Me.lstResult.Name = "lstResult"
        Me.lstResult.Size = New System.Drawing.Size(400, 160)
        Me.lstResult.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Enabled = False
        Me.btnClose.Location = New System.Drawing.Point(328, 228)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "&Close"
        '
        'frmSendMail
        '
        Me.ClientSize = New System.Drawing.Size(416, 264)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.prgSend)
        Me.Controls.Add(Me.lstResult)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSendMail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sending Email"
        Me.ResumeLayout(False)

    End Sub

End Class
