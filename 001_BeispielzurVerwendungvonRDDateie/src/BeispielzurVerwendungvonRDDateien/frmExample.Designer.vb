Namespace BeispielzurVerwendungvonRDDateien
Partial Class frmExample
	Inherits System.Windows.Forms.Form

	Protected Overrides Sub Dispose (ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose ()
			End If
		End If
		MyBase.Dispose (Disposing)
	End Sub

#Region "Katalogeintrag: Public UserInterfaceDeclaration"
	Public WithEvents optDeutsch As System.Windows.Forms.RadioButton
	Public WithEvents optEnglish As System.Windows.Forms.RadioButton
	Public WithEvents fraLanguages As System.Windows.Forms.GroupBox
	Public WithEvents lblExit As System.Windows.Forms.Label
	Public WithEvents imgExit As System.Windows.Forms.PictureBox
	Public WithEvents imgClipboard As System.Windows.Forms.PictureBox
#End Region

#Region "Katalogeintrag: Private UserInterfaceDeclaration"
	Private components As System.ComponentModel.IContainer
#End Region

#Region "Katalogeintrag: Windows Form Designer generated code "

	<System.Diagnostics.DebuggerStepThrough ()> Private Sub InitializeComponent()
		
		Me.fraLanguages = New System.Windows.Forms.GroupBox
		Me.optEnglish = New System.Windows.Forms.RadioButton
		Me.optDeutsch = New System.Windows.Forms.RadioButton
		Me.imgClipboard = New System.Windows.Forms.PictureBox
		Me.lblExit = New System.Windows.Forms.Label
		Me.imgExit = New System.Windows.Forms.PictureBox
		Me.rtfText = New System.Windows.Forms.RichTextBox
		Me.fraLanguages.SuspendLayout ()
		Me.SuspendLayout ()
		'
		'fraLanguages
		'
		Me.fraLanguages.BackColor = System.Drawing.SystemColors.Control
		Me.fraLanguages.Controls.Add (Me.optEnglish)
		Me.fraLanguages.Controls.Add (Me.optDeutsch)
		Me.fraLanguages.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraLanguages.Location = New System.Drawing.Point (24, 24)
		Me.fraLanguages.Name = "fraLanguages"
		Me.fraLanguages.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraLanguages.Size = New System.Drawing.Size (209, 105)
		Me.fraLanguages.TabIndex = 0
		Me.fraLanguages.TabStop = False
		'
		'optEnglish
		'
		Me.optEnglish.BackColor = System.Drawing.SystemColors.Control
		Me.optEnglish.Cursor = System.Windows.Forms.Cursors.Default
		Me.optEnglish.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optEnglish.Location = New System.Drawing.Point (48, 32)
		Me.optEnglish.Name = "optEnglish"
		Me.optEnglish.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optEnglish.Size = New System.Drawing.Size (96, 17)
		Me.optEnglish.TabIndex = 2
		'
		'optDeutsch
		'
		Me.optDeutsch.BackColor = System.Drawing.SystemColors.Control
		Me.optDeutsch.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDeutsch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDeutsch.Location = New System.Drawing.Point (48, 64)
		Me.optDeutsch.Name = "optDeutsch"
		Me.optDeutsch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDeutsch.Size = New System.Drawing.Size (96, 17)
		Me.optDeutsch.TabIndex = 1
		'
		'imgClipboard
		'
		Me.imgClipboard.Location = New System.Drawing.Point (416, 96)
		Me.imgClipboard.Name = "imgClipboard"
		Me.imgClipboard.Size = New System.Drawing.Size (32, 32)
		Me.imgClipboard.TabIndex = 6
		Me.imgClipboard.TabStop = False
		'
		'lblExit
		'
		Me.lblExit.BackColor = System.Drawing.SystemColors.Control
		Me.lblExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblExit.Location = New System.Drawing.Point (272, 120)
		Me.lblExit.Name = "lblExit"
		Me.lblExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblExit.Size = New System.Drawing.Size (100, 17)
		Me.lblExit.TabIndex = 4
		Me.lblExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'imgExit
		'
		Me.imgExit.Location = New System.Drawing.Point (272, 32)
		Me.imgExit.Name = "imgExit"
		Me.imgExit.Size = New System.Drawing.Size (100, 100)
		Me.imgExit.TabIndex = 7
		Me.imgExit.TabStop = False
		'
		'rtfText
		'
		Me.rtfText.Location = New System.Drawing.Point (24, 144)
		Me.rtfText.Name = "rtfText"
		Me.rtfText.ReadOnly = True
		Me.rtfText.Size = New System.Drawing.Size (504, 104)
		Me.rtfText.TabIndex = 8
		Me.rtfText.Text = ""
		'
		'frmExample
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size (5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size (554, 273)
		Me.Controls.Add (Me.rtfText)
		Me.Controls.Add (Me.fraLanguages)
		Me.Controls.Add (Me.imgClipboard)
		Me.Controls.Add (Me.lblExit)
		Me.Controls.Add (Me.imgExit)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point (3, 22)
		Me.MaximizeBox = False
		Me.Name = "frmExample"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.fraLanguages.ResumeLayout (False)
		Me.ResumeLayout (False)
	End Sub
#End Region

#Region "Katalogeintrag: Windows Form Designer generated code "
	Friend WithEvents rtfText As System.Windows.Forms.RichTextBox
#End Region

End Class
End Namespace
