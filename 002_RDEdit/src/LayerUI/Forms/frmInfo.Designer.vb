Namespace LayerUI.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents picSymbol As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.picSymbol = New System.Windows.Forms.PictureBox()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'picSymbol
        '
        Me.picSymbol.Location = New System.Drawing.Point(16, 16)
        Me.picSymbol.Name = "picSymbol"
        Me.picSymbol.Size = New System.Drawing.Size(32, 32)
        Me.picSymbol.TabStop = False
        '
        'lblTitel
        '
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitel.Location = New System.Drawing.Point(64, 16)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(200, 16)
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(64, 36)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(200, 16)
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(184, 64)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        '
        'frmInfo
        '
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(280, 104)
        Me.Controls.Add(Me.picSymbol)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
