' Collects a resource ID plus either a file path or a string, and writes them as one line into the
' main form's list lstRD, whose entries begin with a 9-character ID. All captions, prompts and the
' file filter come from the language resource file through objRDDLL.RDString, using the paths held
' in the shared CacheBDO. The OK handler validates the input and pads the ID. It then either
' replaces the selected list entry or, for a new entry, resolves an ID collision by shifting a run
' of following IDs up or by choosing a free ID. Whether the form edits or adds depends only on its
' title text, so the caller must set the title before showing the form.
Imports RDDLL
Imports RDEdit.LayerBR.Facade.Einstellung
Imports RDEdit.LayerBR.BDO.Cache
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Namespace LayerUI.Forms

    Public Class frmRessourceBearbeiten
        Inherits Form

#Region "Membervariablen, Enumerationen, Konstruktoren"

        ''' <summary>
        ''' Shared cache instance that supplies the resource file paths, the current file name, and
        ''' the separator and padding constants used to build list entries.
        ''' </summary>
        Private objCacheBDO As CacheBDO = CacheBDO.Instance
        ''' <summary>
        ''' Opens help texts and turns absolute paths into paths relative to the current file.
        ''' </summary>
        Private objEinstellungFacade As New EinstellungFacade
        ''' <summary>
        ''' Reads localized strings and pictures from a resource file by numeric ID.
        ''' </summary>
        Private objRDDLL As New RDDLL
#End Region

#Region "Ereignisbehandlungsprozeduren"

        ''' <summary>
        ''' F1 opens help keyed by the current form title.
        ''' </summary>
        Private Sub frmRB_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
                objEinstellungFacade.öffneHilfe(Me.Text)
            End If
        End Sub

        Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' Uses the open-file dialog that belongs to frmHaupt, so its settings are set again here
        ''' on every call.
        ''' </summary>
        Private Sub cmdDateiWählen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDateiWählen.Click
            With frmHaupt.CommonDialogOpen
                .ShowReadOnly = False
                .Filter = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 161)
                ' Clearing the name first leaves it empty after a cancelled dialog, so the check
                ' below keeps the previous txtDatei value.
                .FileName = String.Empty
                .ShowDialog()

                If .FileName = String.Empty Then
                    Exit Sub
                End If

                Me.txtDatei.Text = .FileName
            End With
        End Sub

        Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
            ' Each early exit below must reset the wait cursor. The accepted range is 1 to
            ' 999999999, written with digits only and at most 9 of them, so the ID fits the 9-digit
            ' padding.
            Application.UseWaitCursor = True
            'Test, ob Ressource-ID gültig
            If Me.txtRessourceID.Text = String.Empty Or Val(Me.txtRessourceID.Text) < 1 Or Val(Me.txtRessourceID.Text) > 999999999 Or Me.txtRessourceID.Text Like "*[!0-9]*" Or Len(Me.txtRessourceID.Text) > 9 Then
                ' Validation failures are reported through öffneHilfe with the message text, not
                ' through a message box.
                objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 162))
                Application.UseWaitCursor = False
                Exit Sub
            End If

            'Datei- bzw. StringRessource eingetragen
            If Me.optDateiRessource.Checked = True Then
                If Me.txtDatei.Text = String.Empty Then
                    objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 168))
                    Application.UseWaitCursor = False
                    Exit Sub
                End If
                ' The relative path is built against the current file name and written back into
                ' the text box, so the list receives the converted form. Without a current file,
                ' the path stays as entered.
                If Not objCacheBDO.Dateiname Is Nothing And chkRelativerPfad.Checked = True Then
                    Me.txtDatei.Text = objEinstellungFacade.erstelleRelativenPfad(objCacheBDO.Dateiname, Me.txtDatei.Text)
                End If
            Else
                If Me.txtString.Text = String.Empty Then
                    objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 169))
                    Application.UseWaitCursor = False
                    Exit Sub
                End If
            End If

            'Ressource-ID auf 9 Stellen auffüllen, damit Nummer beim simplen sortieren richtig herum läuft
            Me.txtRessourceID.Text = New String(CChar(objCacheBDO.NULL), 9 - Len(txtRessourceID.Text)) & txtRessourceID.Text

            ' Stays DialogResult.None in edit mode, so neither the free-ID search nor the shift
            ' below runs. In add mode it keeps the answer across the remaining loop iterations.
            Dim antwort As DialogResult

            ' A title equal to language string 69 means edit mode. The selected entry is removed
            ' and a new one is added, so a changed ID moves the entry, and SelectedIndex must
            ' point at a valid item.
            If Me.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 69) Then
                frmHaupt.lstRD.Items.RemoveAt(frmHaupt.lstRD.SelectedIndex)
            Else
                'Neuer Eintrag (neue Ressource)
                Dim i As Integer

                Dim TempID As Long

                ' The bound runs one past the last index, so the end of the list can serve as the
                ' gap described below.
                For i = 0 To frmHaupt.lstRD.Items.Count
                    If Mid(VB6.GetItemString(frmHaupt.lstRD, i), 1, 9) = Me.txtRessourceID.Text Then
                        ' Yes leads to the shift further down, No to the free-ID search, and
                        ' Cancel aborts without changing the list.
                        antwort = MessageBox.Show(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 163) & vbNewLine & vbNewLine & objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 164) & vbNewLine & objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 165) & vbNewLine & objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 166), objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 167), MessageBoxButtons.YesNoCancel)
                        If antwort = DialogResult.Cancel Then
                            Application.UseWaitCursor = False
                            Exit Sub
                        End If
                    End If
                    ' On No, a free ID is taken from the first gap at or after the collision,
                    ' which assumes the list is sorted ascending. Example: entering 2 into 1,2,3,7
                    ' gives 4. Past the last entry the text is empty and Val gives 0, so the end of
                    ' the list counts as a gap: entering 2 into 1,2,3 gives 4 too.
                    If antwort = DialogResult.No And i > 0 Then
                        If CLng(Mid(VB6.GetItemString(frmHaupt.lstRD, i - 1), 1, 9)) <> Val(Mid(VB6.GetItemString(frmHaupt.lstRD, i), 1, 9)) - 1 Then
                            TempID = CLng(Mid(VB6.GetItemString(frmHaupt.lstRD, i - 1), 1, 9)) + 1
                            Me.txtRessourceID.Text = New String(CChar(objCacheBDO.NULL), 9 - Len(CStr(TempID))) & TempID
                            Exit For
                        End If
                    End If
                Next i
            End If

            If antwort = DialogResult.Yes Then
                Dim neueID As Long
                Dim RessourceIDString As String = Nothing
                Dim i As Integer

                ' Under Mono a sorted list box sorts again as soon as an item is set, so the run is
                ' raised unsorted, each entry once, and the list is sorted after it.
                frmHaupt.lstRD.Sorted = False
                ' Shifts the run of consecutive IDs starting at the colliding one up by one,
                ' stopping at the first gap. Example: in 1,2,3,7, entering 2 and answering Yes
                ' turns 2 into 3; 3 then equals the last new ID and becomes 4; 7 differs from 4
                ' and ends the run. That gives 1,3,4,7 before the new 2 is added.
                For i = 0 To frmHaupt.lstRD.Items.Count - 1
                    If CLng(Mid(VB6.GetItemString(frmHaupt.lstRD, i), 1, 9)) >= CLng(Me.txtRessourceID.Text) Then
                        ' neueID is zero until the first shift, so the first entry at or above the
                        ' new ID is always renumbered. Later entries are renumbered only when they
                        ' equal the previous result.
                        If neueID > 0 Then
                            If neueID = CLng(Mid(VB6.GetItemString(frmHaupt.lstRD, i), 1, 9)) Then
                            Else
                                GoTo keine_neue_id_zuweisung
                            End If
                        End If

                        ' Everything after the first 9 characters, the separator and the value, is
                        ' kept unchanged.
                        neueID = CLng(Mid(VB6.GetItemString(frmHaupt.lstRD, i), 1, 9)) + 1
                        RessourceIDString = New String(CChar(objCacheBDO.NULL), 9 - Len(CStr(neueID))) & neueID
                        VB6.SetItemString(frmHaupt.lstRD, i, RessourceIDString & Mid(VB6.GetItemString(frmHaupt.lstRD, i), 10))
                    End If
                Next i

keine_neue_id_zuweisung:
                ' Turning sorting back on reorders the list, and the Add below then places the new
                ' entry in order.
                frmHaupt.lstRD.Sorted = True
            End If

            ' Entries read as the padded ID, objCacheBDO.DOPPELPUNKT, objCacheBDO.LEERZEICHEN,
            ' then either the path as is or the string wrapped in double quotes.
            If Me.optDateiRessource.Checked = True Then
                frmHaupt.lstRD.Items.Add(Me.txtRessourceID.Text & objCacheBDO.DOPPELPUNKT & objCacheBDO.LEERZEICHEN & Me.txtDatei.Text)
            Else
                frmHaupt.lstRD.Items.Add(Me.txtRessourceID.Text & objCacheBDO.DOPPELPUNKT & objCacheBDO.LEERZEICHEN & """" & Me.txtString.Text & """")
            End If

            ' Stores the entered ID plus one in the main form's Tag as a Double, so 42 gives 43,
            ' and enables the create button.
            frmHaupt.Tag = CDbl(Me.txtRessourceID.Text) + 1
            frmHaupt.cmdRDDateiErstellen.Enabled = True

            Me.Close()

            ' Runs after Close, so the wait cursor is also cleared on the success path.
            Application.UseWaitCursor = False

        End Sub

        ''' <summary>
        ''' All visible texts come from the language file by fixed IDs, while the button images come
        ''' from the main resource file.
        ''' </summary>
        Private Sub frmRB_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
            Me.Icon = My.Resources.RDEdit

            'Alle Texte laden
            Me.lblRessourceID.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 151)
            Me.optStringRessource.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 152)
            Me.lblString.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 153)
            Me.optDateiRessource.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 154)
            Me.lblDatei.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 155)
            Me.cmdDateiWählen.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 156)
            Me.chkRelativerPfad.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 159)
            Me.cmdOK.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 157)
            Me.cmdAbbrechen.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 158)

            'Icons bei den Buttons einfügen
            Me.cmdOK.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1008)
            Me.cmdAbbrechen.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1006)
        End Sub

        ''' <summary>
        ''' CheckedChanged fires on both checking and unchecking, so this single handler enables
        ''' only the controls for the selected resource kind. cmdOK reads optDateiRessource to
        ''' decide which field is used.
        ''' </summary>
        Private Sub optStringRessource_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStringRessource.CheckedChanged
            If Me.optStringRessource.Checked = True Then
                Me.lblDatei.Enabled = False
                Me.txtDatei.Enabled = False
                Me.cmdDateiWählen.Enabled = False
                Me.chkRelativerPfad.Enabled = False
                Me.lblString.Enabled = True
                Me.txtString.Enabled = True
            Else
                Me.lblDatei.Enabled = True
                Me.txtDatei.Enabled = True
                Me.cmdDateiWählen.Enabled = True
                Me.chkRelativerPfad.Enabled = True
                Me.lblString.Enabled = False
                Me.txtString.Enabled = False
            End If
        End Sub

#End Region

    End Class
End Namespace
