Namespace BeispielzurVerwendungvonRDDateien
Public Class frmExample

	'Beginnen Sie mit der Erstellung einer Referenz zur RDDLL.dll.
	'Starten Sie Ihr Projekt anschliessend mit der Main-Funktion.
	'Ueber die Variable als Typ RDDLL kann nun auf die Methoden
	'der RDDLL zugegriffen werden.

	<System.STAThread ()> Public Shared Sub Main ()
		System.Windows.Forms.Application.Run (New frmExample ())
	End Sub

	Public Sub New ()
		MyBase.New ()
		InitializeComponent ()
	End Sub

	'Deklaration der Variable für die RDDLL
	Private RDDLL As New RDDLL ()

#Region "Katalogeintrag: Form_Load"
	''' <summary>
	''' Checking optEnglish raises the language handler, which fills all texts before the pictures
	''' are loaded.
	''' </summary>
	Private Sub frmBeispiel_Load (ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'Setzen des Mauszeigers für die Bilder
		optEnglish.Checked = True
		imgClipboard.Image = RDDLL.RDPicture (getDatabasePath & "\Example.rd", 2)
		imgExit.Image = RDDLL.RDPicture (getDatabasePath & "\Example.rd", 3)
		' The cursor icon is written to a temporary file because the Cursor constructor here takes
		' a path. The file is deleted only after both cursors are created.
		RDDLL.RDFile (getDatabasePath & "\Example.rd", 1, getDatabasePath & "\Temp.ico")
		imgClipboard.Cursor = New System.Windows.Forms.Cursor (getDatabasePath & "\Temp.ico")
		imgExit.Cursor = New System.Windows.Forms.Cursor (getDatabasePath & "\Temp.ico")
		System.IO.File.Delete (getDatabasePath & "\Temp.ico")
	End Sub
#End Region

#Region "Katalogeintrag: imgClipboard_Click"
	Private Sub imgClipboard_Click (ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgClipboard.Click
		'Kopieren der Textdatei in die Zwischenablage
		RDDLL.RDClipboard (getDatabasePath & "\Example.rd", 5)
	End Sub
#End Region

#Region "Katalogeintrag: imgExit_Click"
	Private Sub imgExit_Click (ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgExit.Click
		'Ausstieg aus dem Projekt
		System.Windows.Forms.Application.Exit ()
	End Sub
#End Region

#Region "Katalogeintrag: optLanguage_CheckedChanged"
	''' <summary>
	''' Both buttons raise this event when the choice changes, so the texts are loaded twice.
	''' </summary>
	Private Sub optLanguage_CheckedChanged (ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDeutsch.CheckedChanged, optEnglish.CheckedChanged
		'Sprachenauswahl
        If optDeutsch.Checked = True Then
            ' German entries 10 to 15 match English entries 20 to 25 by position.
            Me.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 10)
            fraLanguages.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 11)
            optDeutsch.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 12)
            optEnglish.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 13)
            lblExit.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 14)
            RDDLL.RDFile(getDatabasePath & "\Example.rd", 15, getDatabasePath & "\Temp.rtf")
        Else
            Me.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 20)
            fraLanguages.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 21)
            optDeutsch.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 22)
            optEnglish.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 23)
            lblExit.Text = RDDLL.RDString(getDatabasePath & "\Example.rd", 24)
            RDDLL.RDFile(getDatabasePath & "\Example.rd", 25, getDatabasePath & "\Temp.rtf")
        End If

        ' The file must be loaded before it is deleted.
        rtfText.LoadFile(getDatabasePath & "\Temp.rtf")
        System.IO.File.Delete(getDatabasePath & "\Temp.rtf")

    End Sub
#End Region

#Region "Katalogeintrag: getDatabasePath"
	Private Function getDatabasePath () As System.String
		Dim sDatabasePath As System.String
		sDatabasePath = System.Windows.Forms.Application.StartupPath
		' Drops the last two folders of the startup path, e.g. "C:\App\bin\Debug" becomes
		' "C:\App", where Example.rd is expected. It cuts at the platform's separator; with fewer
		' than two separators, LastIndexOf returns -1 and Substring throws.
		sDatabasePath = sDatabasePath.Substring (0, sDatabasePath.LastIndexOf (System.IO.Path.DirectorySeparatorChar))
		sDatabasePath = sDatabasePath.Substring (0, sDatabasePath.LastIndexOf (System.IO.Path.DirectorySeparatorChar))
		getDatabasePath = sDatabasePath
	End Function
#End Region

End Class
End Namespace
