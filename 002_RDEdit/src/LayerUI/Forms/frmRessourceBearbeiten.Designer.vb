Namespace LayerUI.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRessourceBearbeiten
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
	End Sub
	'Das Formular überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtString As System.Windows.Forms.TextBox
	Public WithEvents cmdDateiWählen As System.Windows.Forms.Button
	Public WithEvents txtDatei As System.Windows.Forms.TextBox
	Public WithEvents optStringRessource As System.Windows.Forms.RadioButton
	Public WithEvents optDateiRessource As System.Windows.Forms.RadioButton
	Public WithEvents txtRessourceID As System.Windows.Forms.TextBox
	Public WithEvents lblString As System.Windows.Forms.Label
	Public WithEvents lblDatei As System.Windows.Forms.Label
	Public WithEvents lblRessourceID As System.Windows.Forms.Label
	Friend WithEvents chkRelativerPfad As System.Windows.Forms.CheckBox
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Sie kann mit dem Windows Form-Designer modifiziert werden.
	'Das Modifizieren mit dem Code-Editor kann dazu führen, dass der Windows Form-Designer den Code nicht mehr interpretieren kann.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtString = New System.Windows.Forms.TextBox
        Me.cmdDateiWählen = New System.Windows.Forms.Button
        Me.txtDatei = New System.Windows.Forms.TextBox
        Me.optStringRessource = New System.Windows.Forms.RadioButton
        Me.optDateiRessource = New System.Windows.Forms.RadioButton
        Me.txtRessourceID = New System.Windows.Forms.TextBox
        Me.lblString = New System.Windows.Forms.Label
        Me.lblDatei = New System.Windows.Forms.Label
        Me.lblRessourceID = New System.Windows.Forms.Label
        Me.chkRelativerPfad = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAbbrechen.Location = New System.Drawing.Point(232, 272)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(104, 25)
        Me.cmdAbbrechen.TabIndex = 8
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.Location = New System.Drawing.Point(104, 272)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(104, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtString
        '
        Me.txtString.AcceptsReturn = True
        Me.txtString.BackColor = System.Drawing.SystemColors.Window
        Me.txtString.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtString.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtString.Location = New System.Drawing.Point(24, 128)
        Me.txtString.MaxLength = 0
        Me.txtString.Name = "txtString"
        Me.txtString.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtString.Size = New System.Drawing.Size(393, 20)
        Me.txtString.TabIndex = 0
        '
        'cmdDateiWählen
        '
        Me.cmdDateiWählen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDateiWählen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDateiWählen.Enabled = False
        Me.cmdDateiWählen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDateiWählen.Location = New System.Drawing.Point(328, 208)
        Me.cmdDateiWählen.Name = "cmdDateiWählen"
        Me.cmdDateiWählen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDateiWählen.Size = New System.Drawing.Size(89, 20)
        Me.cmdDateiWählen.TabIndex = 2
        Me.cmdDateiWählen.UseVisualStyleBackColor = False
        '
        'txtDatei
        '
        Me.txtDatei.AcceptsReturn = True
        Me.txtDatei.BackColor = System.Drawing.SystemColors.Window
        Me.txtDatei.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDatei.Enabled = False
        Me.txtDatei.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDatei.Location = New System.Drawing.Point(24, 208)
        Me.txtDatei.MaxLength = 0
        Me.txtDatei.Name = "txtDatei"
        Me.txtDatei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDatei.Size = New System.Drawing.Size(296, 20)
        Me.txtDatei.TabIndex = 1
        '
        'optStringRessource
        '
        Me.optStringRessource.BackColor = System.Drawing.SystemColors.Control
        Me.optStringRessource.Checked = True
        Me.optStringRessource.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStringRessource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStringRessource.Location = New System.Drawing.Point(24, 91)
        Me.optStringRessource.Name = "optStringRessource"
        Me.optStringRessource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStringRessource.Size = New System.Drawing.Size(392, 17)
        Me.optStringRessource.TabIndex = 4
        Me.optStringRessource.TabStop = True
        Me.optStringRessource.UseVisualStyleBackColor = False
        '
        'optDateiRessource
        '
        Me.optDateiRessource.BackColor = System.Drawing.SystemColors.Control
        Me.optDateiRessource.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDateiRessource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDateiRessource.Location = New System.Drawing.Point(24, 168)
        Me.optDateiRessource.Name = "optDateiRessource"
        Me.optDateiRessource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDateiRessource.Size = New System.Drawing.Size(392, 17)
        Me.optDateiRessource.TabIndex = 5
        Me.optDateiRessource.UseVisualStyleBackColor = False
        '
        'txtRessourceID
        '
        Me.txtRessourceID.AcceptsReturn = True
        Me.txtRessourceID.BackColor = System.Drawing.SystemColors.Window
        Me.txtRessourceID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRessourceID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRessourceID.Location = New System.Drawing.Point(88, 40)
        Me.txtRessourceID.MaxLength = 0
        Me.txtRessourceID.Name = "txtRessourceID"
        Me.txtRessourceID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRessourceID.Size = New System.Drawing.Size(263, 20)
        Me.txtRessourceID.TabIndex = 3
        '
        'lblString
        '
        Me.lblString.BackColor = System.Drawing.SystemColors.Control
        Me.lblString.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblString.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblString.Location = New System.Drawing.Point(21, 111)
        Me.lblString.Name = "lblString"
        Me.lblString.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblString.Size = New System.Drawing.Size(395, 14)
        Me.lblString.TabIndex = 8
        '
        'lblDatei
        '
        Me.lblDatei.BackColor = System.Drawing.SystemColors.Control
        Me.lblDatei.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatei.Enabled = False
        Me.lblDatei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatei.Location = New System.Drawing.Point(21, 188)
        Me.lblDatei.Name = "lblDatei"
        Me.lblDatei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatei.Size = New System.Drawing.Size(299, 17)
        Me.lblDatei.TabIndex = 7
        '
        'lblRessourceID
        '
        Me.lblRessourceID.BackColor = System.Drawing.SystemColors.Control
        Me.lblRessourceID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRessourceID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRessourceID.Location = New System.Drawing.Point(85, 20)
        Me.lblRessourceID.Name = "lblRessourceID"
        Me.lblRessourceID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRessourceID.Size = New System.Drawing.Size(266, 17)
        Me.lblRessourceID.TabIndex = 1
        '
        'chkRelativerPfad
        '
        Me.chkRelativerPfad.Checked = True
        Me.chkRelativerPfad.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRelativerPfad.Location = New System.Drawing.Point(24, 232)
        Me.chkRelativerPfad.Name = "chkRelativerPfad"
        Me.chkRelativerPfad.Size = New System.Drawing.Size(296, 16)
        Me.chkRelativerPfad.TabIndex = 6
        Me.chkRelativerPfad.UseVisualStyleBackColor = True
        '
        'frmRessourceBearbeiten
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdAbbrechen
        Me.ClientSize = New System.Drawing.Size(438, 320)
        Me.Controls.Add(Me.chkRelativerPfad)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtString)
        Me.Controls.Add(Me.cmdDateiWählen)
        Me.Controls.Add(Me.txtDatei)
        Me.Controls.Add(Me.optStringRessource)
        Me.Controls.Add(Me.optDateiRessource)
        Me.Controls.Add(Me.txtRessourceID)
        Me.Controls.Add(Me.lblString)
        Me.Controls.Add(Me.lblDatei)
        Me.Controls.Add(Me.lblRessourceID)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "frmRessourceBearbeiten"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
End Namespace
