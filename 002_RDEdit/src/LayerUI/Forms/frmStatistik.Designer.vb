Namespace LayerUI.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatistik
    Inherits System.Windows.Forms.Form
#Region "Vom Windows Form-Designer generierter Code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
    End Sub
    'Das Formular überschreibt den Löschvorgang der Basisklasse und führt eine Bereinigung durch.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lblAnzahlDerRessourcen As System.Windows.Forms.Label
    Public WithEvents lblAnzahlDerRessourcenText As System.Windows.Forms.Label
    Public WithEvents lblGesamtgröße As System.Windows.Forms.Label
    Public WithEvents lblGrößeDesDatenstrings As System.Windows.Forms.Label
    Public WithEvents lblGrößeDerRessourcen As System.Windows.Forms.Label
    Public WithEvents Line2 As System.Windows.Forms.Label
    Public WithEvents lblGesamtgrößeText As System.Windows.Forms.Label
    Public WithEvents Line1 As System.Windows.Forms.Label
    Public WithEvents lblGrößeDesDatenstringsText As System.Windows.Forms.Label
    Public WithEvents lblGrößeDerRessourcenText As System.Windows.Forms.Label
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblAnzahlDerRessourcen = New System.Windows.Forms.Label
        Me.lblAnzahlDerRessourcenText = New System.Windows.Forms.Label
        Me.lblGesamtgröße = New System.Windows.Forms.Label
        Me.lblGrößeDesDatenstrings = New System.Windows.Forms.Label
        Me.lblGrößeDerRessourcen = New System.Windows.Forms.Label
        Me.Line2 = New System.Windows.Forms.Label
        Me.lblGesamtgrößeText = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.lblGrößeDesDatenstringsText = New System.Windows.Forms.Label
        Me.lblGrößeDerRessourcenText = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(104, 160)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblAnzahlDerRessourcen
        '
        Me.lblAnzahlDerRessourcen.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzahlDerRessourcen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzahlDerRessourcen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzahlDerRessourcen.Location = New System.Drawing.Point(200, 24)
        Me.lblAnzahlDerRessourcen.Name = "lblAnzahlDerRessourcen"
        Me.lblAnzahlDerRessourcen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzahlDerRessourcen.Size = New System.Drawing.Size(65, 17)
        Me.lblAnzahlDerRessourcen.TabIndex = 7
        '
        'lblAnzahlDerRessourcenText
        '
        Me.lblAnzahlDerRessourcenText.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnzahlDerRessourcenText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnzahlDerRessourcenText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnzahlDerRessourcenText.Location = New System.Drawing.Point(24, 24)
        Me.lblAnzahlDerRessourcenText.Name = "lblAnzahlDerRessourcenText"
        Me.lblAnzahlDerRessourcenText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnzahlDerRessourcenText.Size = New System.Drawing.Size(168, 17)
        Me.lblAnzahlDerRessourcenText.TabIndex = 6
        '
        'lblGesamtgröße
        '
        Me.lblGesamtgröße.BackColor = System.Drawing.SystemColors.Control
        Me.lblGesamtgröße.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGesamtgröße.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGesamtgröße.Location = New System.Drawing.Point(200, 120)
        Me.lblGesamtgröße.Name = "lblGesamtgröße"
        Me.lblGesamtgröße.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGesamtgröße.Size = New System.Drawing.Size(65, 17)
        Me.lblGesamtgröße.TabIndex = 5
        '
        'lblGrößeDesDatenstrings
        '
        Me.lblGrößeDesDatenstrings.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrößeDesDatenstrings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrößeDesDatenstrings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrößeDesDatenstrings.Location = New System.Drawing.Point(200, 80)
        Me.lblGrößeDesDatenstrings.Name = "lblGrößeDesDatenstrings"
        Me.lblGrößeDesDatenstrings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrößeDesDatenstrings.Size = New System.Drawing.Size(65, 17)
        Me.lblGrößeDesDatenstrings.TabIndex = 4
        '
        'lblGrößeDerRessourcen
        '
        Me.lblGrößeDerRessourcen.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrößeDerRessourcen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrößeDerRessourcen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrößeDerRessourcen.Location = New System.Drawing.Point(200, 56)
        Me.lblGrößeDerRessourcen.Name = "lblGrößeDerRessourcen"
        Me.lblGrößeDerRessourcen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrößeDerRessourcen.Size = New System.Drawing.Size(65, 17)
        Me.lblGrößeDerRessourcen.TabIndex = 3
        Me.lblGrößeDerRessourcen.Text = "0"
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(192, 110)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(80, 1)
        Me.Line2.TabIndex = 9
        '
        'lblGesamtgrößeText
        '
        Me.lblGesamtgrößeText.BackColor = System.Drawing.SystemColors.Control
        Me.lblGesamtgrößeText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGesamtgrößeText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGesamtgrößeText.Location = New System.Drawing.Point(24, 120)
        Me.lblGesamtgrößeText.Name = "lblGesamtgrößeText"
        Me.lblGesamtgrößeText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGesamtgrößeText.Size = New System.Drawing.Size(168, 17)
        Me.lblGesamtgrößeText.TabIndex = 2
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(192, 106)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(80, 1)
        Me.Line1.TabIndex = 10
        '
        'lblGrößeDesDatenstringsText
        '
        Me.lblGrößeDesDatenstringsText.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrößeDesDatenstringsText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrößeDesDatenstringsText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrößeDesDatenstringsText.Location = New System.Drawing.Point(24, 80)
        Me.lblGrößeDesDatenstringsText.Name = "lblGrößeDesDatenstringsText"
        Me.lblGrößeDesDatenstringsText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrößeDesDatenstringsText.Size = New System.Drawing.Size(168, 17)
        Me.lblGrößeDesDatenstringsText.TabIndex = 1
        '
        'lblGrößeDerRessourcenText
        '
        Me.lblGrößeDerRessourcenText.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrößeDerRessourcenText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGrößeDerRessourcenText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrößeDerRessourcenText.Location = New System.Drawing.Point(24, 56)
        Me.lblGrößeDerRessourcenText.Name = "lblGrößeDerRessourcenText"
        Me.lblGrößeDerRessourcenText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGrößeDerRessourcenText.Size = New System.Drawing.Size(168, 17)
        Me.lblGrößeDerRessourcenText.TabIndex = 0
        '
        'frmStatistik
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(289, 209)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblAnzahlDerRessourcen)
        Me.Controls.Add(Me.lblAnzahlDerRessourcenText)
        Me.Controls.Add(Me.lblGesamtgröße)
        Me.Controls.Add(Me.lblGrößeDesDatenstrings)
        Me.Controls.Add(Me.lblGrößeDerRessourcen)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.lblGesamtgrößeText)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.lblGrößeDesDatenstringsText)
        Me.Controls.Add(Me.lblGrößeDerRessourcenText)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "frmStatistik"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statistik"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
End Namespace
