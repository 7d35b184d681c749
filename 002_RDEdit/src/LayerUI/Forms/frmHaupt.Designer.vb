Imports System.ComponentModel
Imports System.Runtime.CompilerServices


Namespace LayerUI.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHaupt
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents txtRDD As System.Windows.Forms.TextBox
	Public WithEvents cmdRDDateiErstellen As System.Windows.Forms.Button
	Public WithEvents lstRD As System.Windows.Forms.ListBox
	Public CommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public CommonDialogSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents mnuNeu As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuÖffnen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSpeichern As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSpeichernUnter As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEnde As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRessourceHinzufügen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRessourceBearbeiten As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRessourceLöschen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBearbeiten As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuStatistik As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuExtras As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuInhalt As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuIndex As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.txtRDD = New System.Windows.Forms.TextBox()
        Me.cmdRDDateiErstellen = New System.Windows.Forms.Button()
        Me.lstRD = New System.Windows.Forms.ListBox()
        Me.CommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuÖffnen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeichern = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeichernUnter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnde = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRessourceHinzufügen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRessourceBearbeiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRessourceLöschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStatistik = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSprache = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeutsch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnglish = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuJetztPrüfen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutomatischesUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInhalt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLizenzdatenÄndern = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVollversionBestellen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblLizenz = New System.Windows.Forms.Label()
        Me.cmdRessourceHinzufügen = New System.Windows.Forms.Button()
        Me.cmdRessourceBearbeiten = New System.Windows.Forms.Button()
        Me.cmdRessourceLöschen = New System.Windows.Forms.Button()
        Me.optUTF8 = New System.Windows.Forms.RadioButton()
        Me.optANSI = New System.Windows.Forms.RadioButton()
        Me.mnuKopiereKommandozeile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar
        '
        Me.ProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar.Location = New System.Drawing.Point(0, 357)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(494, 17)
        Me.ProgressBar.TabIndex = 3
        '
        'txtRDD
        '
        Me.txtRDD.AcceptsReturn = True
        Me.txtRDD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRDD.BackColor = System.Drawing.SystemColors.Window
        Me.txtRDD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRDD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRDD.Location = New System.Drawing.Point(25, 45)
        Me.txtRDD.MaxLength = 0
        Me.txtRDD.Name = "txtRDD"
        Me.txtRDD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRDD.Size = New System.Drawing.Size(447, 20)
        Me.txtRDD.TabIndex = 4
        '
        'cmdRDDateiErstellen
        '
        Me.cmdRDDateiErstellen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRDDateiErstellen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRDDateiErstellen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRDDateiErstellen.Enabled = False
        Me.cmdRDDateiErstellen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRDDateiErstellen.Location = New System.Drawing.Point(264, 64)
        Me.cmdRDDateiErstellen.Name = "cmdRDDateiErstellen"
        Me.cmdRDDateiErstellen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRDDateiErstellen.Size = New System.Drawing.Size(208, 25)
        Me.cmdRDDateiErstellen.TabIndex = 5
        Me.cmdRDDateiErstellen.UseVisualStyleBackColor = False
        '
        'lstRD
        '
        Me.lstRD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRD.BackColor = System.Drawing.SystemColors.Window
        Me.lstRD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstRD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstRD.Location = New System.Drawing.Point(25, 128)
        Me.lstRD.Name = "lstRD"
        Me.lstRD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstRD.Size = New System.Drawing.Size(447, 199)
        Me.lstRD.Sorted = True
        Me.lstRD.TabIndex = 0
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuBearbeiten, Me.mnuExtras, Me.mnuHilfe})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(494, 24)
        Me.MainMenu1.TabIndex = 4
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNeu, Me.mnuÖffnen, Me.mnuSpeichern, Me.mnuSpeichernUnter, Me.mnuEnde})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Size = New System.Drawing.Size(12, 20)
        '
        'mnuNeu
        '
        Me.mnuNeu.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuNeu.Name = "mnuNeu"
        Me.mnuNeu.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuNeu.Size = New System.Drawing.Size(152, 22)
        '
        'mnuÖffnen
        '
        Me.mnuÖffnen.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuÖffnen.Name = "mnuÖffnen"
        Me.mnuÖffnen.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuÖffnen.Size = New System.Drawing.Size(152, 22)
        '
        'mnuSpeichern
        '
        Me.mnuSpeichern.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuSpeichern.Name = "mnuSpeichern"
        Me.mnuSpeichern.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuSpeichern.Size = New System.Drawing.Size(152, 22)
        '
        'mnuSpeichernUnter
        '
        Me.mnuSpeichernUnter.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuSpeichernUnter.Name = "mnuSpeichernUnter"
        Me.mnuSpeichernUnter.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuSpeichernUnter.Size = New System.Drawing.Size(152, 22)
        '
        'mnuEnde
        '
        Me.mnuEnde.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuEnde.Name = "mnuEnde"
        Me.mnuEnde.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuEnde.Size = New System.Drawing.Size(152, 22)
        '
        'mnuBearbeiten
        '
        Me.mnuBearbeiten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRessourceHinzufügen, Me.mnuRessourceBearbeiten, Me.mnuRessourceLöschen, Me.mnuKopiereKommandozeile})
        Me.mnuBearbeiten.Name = "mnuBearbeiten"
        Me.mnuBearbeiten.Size = New System.Drawing.Size(12, 20)
        '
        'mnuRessourceHinzufügen
        '
        Me.mnuRessourceHinzufügen.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuRessourceHinzufügen.Name = "mnuRessourceHinzufügen"
        Me.mnuRessourceHinzufügen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuRessourceHinzufügen.Size = New System.Drawing.Size(152, 22)
        '
        'mnuRessourceBearbeiten
        '
        Me.mnuRessourceBearbeiten.Enabled = False
        Me.mnuRessourceBearbeiten.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuRessourceBearbeiten.Name = "mnuRessourceBearbeiten"
        Me.mnuRessourceBearbeiten.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuRessourceBearbeiten.Size = New System.Drawing.Size(152, 22)
        '
        'mnuRessourceLöschen
        '
        Me.mnuRessourceLöschen.Enabled = False
        Me.mnuRessourceLöschen.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuRessourceLöschen.Name = "mnuRessourceLöschen"
        Me.mnuRessourceLöschen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuRessourceLöschen.Size = New System.Drawing.Size(152, 22)
        '
        'mnuExtras
        '
        Me.mnuExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStatistik, Me.mnuSprache, Me.mnuUpdate})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Size = New System.Drawing.Size(12, 20)
        '
        'mnuStatistik
        '
        Me.mnuStatistik.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuStatistik.Name = "mnuStatistik"
        Me.mnuStatistik.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuStatistik.Size = New System.Drawing.Size(152, 22)
        '
        'mnuSprache
        '
        Me.mnuSprache.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeutsch, Me.mnuEnglish})
        Me.mnuSprache.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuSprache.Name = "mnuSprache"
        Me.mnuSprache.Size = New System.Drawing.Size(152, 22)
        '
        'mnuDeutsch
        '
        Me.mnuDeutsch.Name = "mnuDeutsch"
        Me.mnuDeutsch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDeutsch.Size = New System.Drawing.Size(152, 22)
        '
        'mnuEnglish
        '
        Me.mnuEnglish.Name = "mnuEnglish"
        Me.mnuEnglish.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEnglish.Size = New System.Drawing.Size(152, 22)
        '
        'mnuUpdate
        '
        Me.mnuUpdate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuJetztPrüfen, Me.mnuAutomatischesUpdate})
        Me.mnuUpdate.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuUpdate.Name = "mnuUpdate"
        Me.mnuUpdate.Size = New System.Drawing.Size(152, 22)
        '
        'mnuJetztPrüfen
        '
        Me.mnuJetztPrüfen.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuJetztPrüfen.Name = "mnuJetztPrüfen"
        Me.mnuJetztPrüfen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuJetztPrüfen.Size = New System.Drawing.Size(152, 22)
        '
        'mnuAutomatischesUpdate
        '
        Me.mnuAutomatischesUpdate.CheckOnClick = True
        Me.mnuAutomatischesUpdate.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuAutomatischesUpdate.Name = "mnuAutomatischesUpdate"
        Me.mnuAutomatischesUpdate.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAutomatischesUpdate.Size = New System.Drawing.Size(152, 22)
        '
        'mnuHilfe
        '
        Me.mnuHilfe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInhalt, Me.mnuIndex, Me.mnuInfo, Me.mnuLizenzdatenÄndern, Me.mnuVollversionBestellen})
        Me.mnuHilfe.Name = "mnuHilfe"
        Me.mnuHilfe.Size = New System.Drawing.Size(12, 20)
        '
        'mnuInhalt
        '
        Me.mnuInhalt.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuInhalt.Name = "mnuInhalt"
        Me.mnuInhalt.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuInhalt.Size = New System.Drawing.Size(152, 22)
        '
        'mnuIndex
        '
        Me.mnuIndex.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuIndex.Name = "mnuIndex"
        Me.mnuIndex.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuIndex.Size = New System.Drawing.Size(152, 22)
        '
        'mnuInfo
        '
        Me.mnuInfo.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuInfo.Size = New System.Drawing.Size(152, 22)
        '
        'mnuLizenzdatenÄndern
        '
        Me.mnuLizenzdatenÄndern.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuLizenzdatenÄndern.Name = "mnuLizenzdatenÄndern"
        Me.mnuLizenzdatenÄndern.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.mnuLizenzdatenÄndern.Size = New System.Drawing.Size(152, 22)
        '
        'mnuVollversionBestellen
        '
        Me.mnuVollversionBestellen.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.mnuVollversionBestellen.Name = "mnuVollversionBestellen"
        Me.mnuVollversionBestellen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnuVollversionBestellen.Size = New System.Drawing.Size(152, 22)
        '
        'lblLizenz
        '
        Me.lblLizenz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLizenz.BackColor = System.Drawing.SystemColors.Control
        Me.lblLizenz.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLizenz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLizenz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLizenz.Location = New System.Drawing.Point(0, 342)
        Me.lblLizenz.Name = "lblLizenz"
        Me.lblLizenz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLizenz.Size = New System.Drawing.Size(496, 16)
        Me.lblLizenz.TabIndex = 56
        Me.lblLizenz.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdRessourceHinzufügen
        '
        Me.cmdRessourceHinzufügen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRessourceHinzufügen.AutoSize = True
        Me.cmdRessourceHinzufügen.Location = New System.Drawing.Point(384, 104)
        Me.cmdRessourceHinzufügen.Name = "cmdRessourceHinzufügen"
        Me.cmdRessourceHinzufügen.Size = New System.Drawing.Size(25, 25)
        Me.cmdRessourceHinzufügen.TabIndex = 1
        Me.cmdRessourceHinzufügen.UseVisualStyleBackColor = False
        '
        'cmdRessourceBearbeiten
        '
        Me.cmdRessourceBearbeiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRessourceBearbeiten.AutoSize = True
        Me.cmdRessourceBearbeiten.Enabled = False
        Me.cmdRessourceBearbeiten.Location = New System.Drawing.Point(416, 104)
        Me.cmdRessourceBearbeiten.Name = "cmdRessourceBearbeiten"
        Me.cmdRessourceBearbeiten.Size = New System.Drawing.Size(25, 25)
        Me.cmdRessourceBearbeiten.TabIndex = 2
        Me.cmdRessourceBearbeiten.UseVisualStyleBackColor = False
        '
        'cmdRessourceLöschen
        '
        Me.cmdRessourceLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRessourceLöschen.AutoSize = True
        Me.cmdRessourceLöschen.Enabled = False
        Me.cmdRessourceLöschen.Location = New System.Drawing.Point(448, 104)
        Me.cmdRessourceLöschen.Name = "cmdRessourceLöschen"
        Me.cmdRessourceLöschen.Size = New System.Drawing.Size(25, 25)
        Me.cmdRessourceLöschen.TabIndex = 3
        Me.cmdRessourceLöschen.UseVisualStyleBackColor = False
        '
        'optUTF8
        '
        Me.optUTF8.AutoSize = True
        Me.optUTF8.Checked = True
        Me.optUTF8.Location = New System.Drawing.Point(32, 68)
        Me.optUTF8.Name = "optUTF8"
        Me.optUTF8.Size = New System.Drawing.Size(14, 13)
        Me.optUTF8.TabIndex = 58
        Me.optUTF8.TabStop = True
        Me.optUTF8.UseVisualStyleBackColor = True
        '
        'optANSI
        '
        Me.optANSI.AutoSize = True
        Me.optANSI.Location = New System.Drawing.Point(152, 68)
        Me.optANSI.Name = "optANSI"
        Me.optANSI.Size = New System.Drawing.Size(14, 13)
        Me.optANSI.TabIndex = 59
        Me.optANSI.UseVisualStyleBackColor = True
        '
        'mnuKopiereKommandozeile
        '
        Me.mnuKopiereKommandozeile.Name = "mnuKopiereKommandozeile"
        Me.mnuKopiereKommandozeile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.mnuKopiereKommandozeile.Size = New System.Drawing.Size(152, 22)
        '
        'frmHaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(494, 374)
        Me.Controls.Add(Me.optANSI)
        Me.Controls.Add(Me.optUTF8)
        Me.Controls.Add(Me.lstRD)
        Me.Controls.Add(Me.cmdRessourceHinzufügen)
        Me.Controls.Add(Me.cmdRessourceBearbeiten)
        Me.Controls.Add(Me.cmdRessourceLöschen)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.txtRDD)
        Me.Controls.Add(Me.cmdRDDateiErstellen)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.lblLizenz)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(3, 41)
        Me.MinimumSize = New System.Drawing.Size(510, 410)
        Me.Name = "frmHaupt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents mnuSprache As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDeutsch As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuEnglish As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuVollversionBestellen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLizenzdatenÄndern As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblLizenz As Label
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJetztPrüfen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutomatischesUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdRessourceHinzufügen As Button
    Friend WithEvents cmdRessourceBearbeiten As Button
    Friend WithEvents cmdRessourceLöschen As Button
    Friend WithEvents optUTF8 As RadioButton
    Friend WithEvents optANSI As RadioButton
    Friend WithEvents mnuKopiereKommandozeile As ToolStripMenuItem
#End Region
End Class
End Namespace
