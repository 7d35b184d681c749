' Shows statistics for the resources listed in the main form's list: how many there are, their
' summed byte size, an estimated data-string size and the total of the two. Load walks every list
' entry. Inline text entries are unescaped and counted in UTF-8 or the system default encoding,
' following the main form's UTF-8 option. File entries add the file's length. If a file cannot be
' measured, a warning is shown and the form closes. Captions come from the language resource file.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6
Imports RDEdit.LayerBR.BDO.Cache
Imports RDEdit.LayerBR.Facade.Einstellung
Namespace LayerUI.Forms
Public Class frmStatistik

	''' <summary>
	''' The shared cache instance supplies the escape sequences, separator characters, the list
	''' file's name and the language resource path.
	''' </summary>
	Private objCacheBDO As CacheBDO = CacheBDO.Instance
	Private objEinstellungFacade As New EinstellungFacade
	Private objRDDLL As New RDDLL

	Private Sub frmStatistik_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
			' Load has already replaced the caption with localized string 201, so that text is the
			' help topic passed here.
			objEinstellungFacade.öffneHilfe(Me.Text)
		End If
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub

	Private Sub frmStatistik_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim intZähler As Integer
		Dim Ressource As String

		System.Windows.Forms.Application.UseWaitCursor = True

		Me.Icon = My.Resources.RDEdit

		Me.lblAnzahlDerRessourcen.Text = frmHaupt.lstRD.Items.Count

		Me.lblGrößeDerRessourcen.Text = "5" ' Wegen : "Datensatz" + VBLF

		For intZähler = 0 To frmHaupt.lstRD.Items.Count - 1
			' Entries keep their content from character 12 on, and characters 1 to 9 serve as the
			' entry's label in the error message. A quote at position 12 marks inline text.
			If Mid(GetItemString(frmHaupt.lstRD, intZähler), 12, 1) = """" Then
				' Als Text
				Ressource = Mid(GetItemString(frmHaupt.lstRD, intZähler), 13)
				' Drops the closing quote, so an entry ending in "abc" yields abc.
				Ressource = Mid(Ressource, 1, Len(Ressource) - 1)

				' Escape sequences are turned back into real characters so each one counts as its
				' real byte size.
				Ressource = Replace(Ressource, objCacheBDO.ESCAPE_WAGENRÜCKLAUFZEICHEN, vbCr)
				Ressource = Replace(Ressource, objCacheBDO.ESCAPE_ZEILENVORSCHUBZEICHEN, vbLf)
				Ressource = Replace(Ressource, objCacheBDO.ESCAPE_TABULATOR, vbTab)

				If frmHaupt.optUTF8.Checked = True Then
					' The running total lives only in the label text and is parsed again with CDbl
					' on each pass.
					Me.lblGrößeDerRessourcen.Text = CDbl(Me.lblGrößeDerRessourcen.Text) + System.Text.Encoding.UTF8.GetByteCount(Ressource)
				Else
					Me.lblGrößeDerRessourcen.Text = CDbl(Me.lblGrößeDerRessourcen.Text) + System.Text.Encoding.Default.GetByteCount(Ressource)
				End If
			Else
				' Als Datei
				' A relative path is read from the list file's directory, as erstelleRD reads it.
				Ressource = Mid(GetItemString(frmHaupt.lstRD, intZähler), 12)
				If Ressource.IndexOf(objCacheBDO.DOPPELPUNKT) = -1 And Not IO.Path.IsPathRooted(Ressource) Then
					' For list file C:\x\list.txt, entry a.bin becomes C:\x\a.bin. With no
					' separator in the name, Substring(0, 0) leaves the path unchanged.
					Ressource = objCacheBDO.Dateiname.Substring(0, objCacheBDO.Dateiname.LastIndexOfAny((objCacheBDO.BACKSLASH & IO.Path.DirectorySeparatorChar).ToCharArray()) + 1) & Ressource
				End If
				Try
					Me.lblGrößeDerRessourcen.Text = CDbl(Me.lblGrößeDerRessourcen.Text) + FileLen(Ressource)
				Catch ex As Exception
                    MessageBox.Show(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 93) & objCacheBDO.DOPPELPUNKT & vbCrLf & _
                                       objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 98) & objCacheBDO.LEERZEICHEN & Mid(GetItemString(frmHaupt.lstRD, intZähler), 1, 9) & vbCrLf & _
                                       objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 99) & objCacheBDO.LEERZEICHEN & Mid(GetItemString(frmHaupt.lstRD, intZähler), 12), _
                                       objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 93), _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Warning)

					' The wait cursor is reset here because Exit Sub skips the reset at the end of
					' Load.
					System.Windows.Forms.Application.UseWaitCursor = False

					Me.Close()
					Exit Sub
				End Try
			End If
		Next

		' Ungefähre Größe des Datenstrings berechnen
		' Besser hat diese Info das Portal im Moment nicht geliefert
		Me.lblGrößeDesDatenstrings.Text = CDbl(lblAnzahlDerRessourcen.Text) * 30
		' With no resources the 10-byte trailer is left out. Three resources give 90 + 10 = 100.
		If Me.lblGrößeDesDatenstrings.Text <> 0 Then
			Me.lblGrößeDesDatenstrings.Text = CDbl(Me.lblGrößeDesDatenstrings.Text) + 10 ' "Daten" + VBLF + "Ende" + VBLF
		End If

		Me.lblGesamtgröße.Text = CStr(Val(Me.lblGrößeDerRessourcen.Text) + Val(Me.lblGrößeDesDatenstrings.Text))

		' Sprache des Formular einstellen

		Me.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 201)

		Me.lblAnzahlDerRessourcenText.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 202)
		Me.lblGrößeDerRessourcenText.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 203)
		Me.lblGrößeDesDatenstringsText.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 204)
		Me.lblGesamtgrößeText.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 205)
		Me.cmdOK.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 206)

		System.Windows.Forms.Application.UseWaitCursor = False
	End Sub
End Class
End Namespace
