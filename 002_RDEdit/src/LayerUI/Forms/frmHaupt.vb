' Main window of an editor that keeps a list of numbered resources, each a quoted string or a file
' path, saves that list as a text file and builds one binary output file from it. Load restores
' settings, imports pending customer data and initialises the helper libraries through the
' settings facade. It may stop for an update, and otherwise opens a list named on the command line
' or picks a fresh file name. The build in erstelleRD writes a five-character header, then the
' bytes of every resource, then a text table of IDs with begin and end positions and the entry
' count. State is shared through the cache object and through form flags set by command-line
' options, update checks and saves, and FormClosing reads those flags to decide whether to prompt,
' start an update and end the process.
Imports LanreTec.License
Imports Microsoft.VisualBasic.CompilerServices
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Namespace LayerUI.Forms
Public Class frmHaupt

#Region "Globale Konstanten und Variablen"
    ''' <summary>
    ''' Obtained through Instance and used by nearly every method here for the current list file
    ''' name, the language resource path, path and character constants and the license object.
    ''' </summary>
    Private ReadOnly objCacheBDO As LayerBR.BDO.Cache.CacheBDO = LayerBR.BDO.Cache.CacheBDO.Instance
    Private ReadOnly objEinstellungFacade As New LayerBR.Facade.Einstellung.EinstellungFacade
    ''' <summary>
    ''' Settings object read and changed here (language, license data, automatic update) and
    ''' persisted through objEinstellungFacade.setzeEinstellung.
    ''' </summary>
    Private ReadOnly objEinstellungBDO As LayerBR.BDO.Einstellung.EinstellungBDO = LayerBR.BDO.Einstellung.EinstellungBDO.Instance
    ''' <summary>
    ''' Reads strings and images by numeric ID from the resource files whose paths the cache holds.
    ''' </summary>
    Private ReadOnly objRDDLL As New RDDLL
    ''' <summary>
    ''' Created in Load with a request for initial ownership and released in FormClosing.
    ''' </summary>
    Private objMutex As Threading.Mutex
    ''' <summary>
    ''' Set when an update check reports an update; FormClosing then starts the updater after the
    ''' helper libraries are closed.
    ''' </summary>
    Private blnUpdateStarten As Boolean
    ''' <summary>
    ''' Set by the -q option; only erstelleRD checks it, to skip its error messages.
    ''' </summary>
    Private blnFehlermeldungenUnterdrücken As Boolean
    ''' <summary>
    ''' Set by -e1 or -e2; the Shown handler then starts a build without user action.
    ''' </summary>
    Private blnOperationSofortStarten As Boolean
    ''' <summary>
    ''' Set by -e2; FormClosing then skips the save prompt, and a successful build closes the form.
    ''' </summary>
    Private blnNachOperationSchließen As Boolean
    ''' <summary>
    ''' Reset at the start of each save and set when writing fails, so frageObSpeichern can cancel
    ''' the pending New, Open or close.
    ''' </summary>
    Private blnSpeichernFehlgeschlagen As Boolean
#End Region

#Region "Event-Handler Main-Formular"
    Private Sub cmdRDDateiErstellen_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdRDDateiErstellen.Click
        erstelleRD()
    End Sub

    ''' <summary>
    ''' Builds the output file named in txtRDD from the list entries, in the encoding chosen by
    ''' optUTF8 or optANSI. Every failure path resets the wait cursor and leaves early, and error
    ''' messages appear only when -q was not given.
    ''' </summary>
    Private Sub erstelleRD()
        Application.UseWaitCursor = True

        ' Unregistered mode refuses to build lists of more than ten entries: with eleven, the
        ' notice and the full-version dialog appear and nothing is written; with ten, the build
        ' proceeds.
        If objCacheBDO.Lizenz.getLicenseMode = LicenseMode.Unregistered And lstRD.Items.Count > 10 Then
            objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5052))
            Application.UseWaitCursor = False

            ' The dialog's result goes straight to ändereLizenzdaten together with the current
            ' language.
            objEinstellungFacade.ändereLizenzdaten(objCacheBDO.Lizenz.showFullVersionDialog(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5501), objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5502), objCacheBDO.Adressdaten, objCacheBDO.ONLINE_BESTELL_URL, objCacheBDO.MUTEX), objEinstellungBDO.StandardSprache)
        Else

            ' Demo mode shows the full-version dialog before every build but then continues; the
            ' wait cursor is off only while that dialog is open.
            If objCacheBDO.Lizenz.getLicenseMode = LicenseMode.Demo Then
                'DEMO-Modus

                Application.UseWaitCursor = False
                objEinstellungFacade.ändereLizenzdaten(objCacheBDO.Lizenz.showFullVersionDialog(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5501), objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5502), objCacheBDO.Adressdaten, objCacheBDO.ONLINE_BESTELL_URL, objCacheBDO.MUTEX), objEinstellungBDO.StandardSprache)
                Application.UseWaitCursor = True
            End If

            Dim bytRDD() As Byte

            ' Without an output path, nothing is created or deleted.
            If txtRDD.Text = String.Empty Then

                'Bedingung: Ausgabedatei-Pfad fehlt

                'Fehlermeldung
                If blnFehlermeldungenUnterdrücken = False Then objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 91))
                'Zurücksetzen des Mauszeigers
                Application.UseWaitCursor = False

                Exit Sub
            End If

            'Ausgabedatei löschen
            If IO.File.Exists(txtRDD.Text) Then
                ' The old output is removed first because the stream below opens with CreateNew,
                ' which fails on an existing file. A file that cannot be deleted ends the build
                ' here with the same message as a failed create.
                Try
                    IO.File.Delete(txtRDD.Text)
                Catch objException As Exception
                    'Fehlermeldung
                    If blnFehlermeldungenUnterdrücken = False Then objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 92))
                    'Zurücksetzen des Mauszeigers
                    Application.UseWaitCursor = False

                    Exit Sub
                End Try
            End If

            Dim objRDD As IO.FileStream
            ' An invalid path or a missing folder also ends the build here, before any byte is
            ' written.
            Try
                'Erstellung der Ausgabedatei.
                objRDD = New System.IO.FileStream(txtRDD.Text, IO.FileMode.CreateNew, IO.FileAccess.Write)
            Catch objException As Exception
                'Fehlermeldung
                If blnFehlermeldungenUnterdrücken = False Then objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 92))
                'Zurücksetzen des Mauszeigers
                Application.UseWaitCursor = False

                Exit Sub
            End Try

            Dim bytRES() As Byte
            ' Collects the index table in memory; it is encoded and appended only after all
            ' resource data has been written.
            Dim strRDT As String = String.Empty
            Dim strString As String
            Dim strDatei As String
            Dim intPosition As Integer

            ' One step per entry, advanced after each resource is written.
            ProgressBar.Maximum = lstRD.Items.Count

            'Dateikopfdaten schreiben.
            If optUTF8.Checked = True Then
                ' The five-character header records which encoding the table and string resources
                ' use; both header texts are plain ASCII, so either encoding yields five bytes.
                bytRDD = System.Text.Encoding.UTF8.GetBytes("RDEU1")
            Else : bytRDD = System.Text.Encoding.Default.GetBytes("RDEA1")
            End If
            objRDD.Write(bytRDD, 0, bytRDD.Length)

            ' Offsets count bytes from 1, so the first resource after the five-byte header starts
            ' at 6.
            intPosition = 6

            For i As Integer = 0 To lstRD.Items.Count - 1
                ' Each table entry starts with NUMMERNZEICHEN and the first nine characters of the
                ' list line, which hold the ID left-padded with the NULL constant's character, as
                ' cmdRessourceBearbeiten reads it.
                strRDT = strRDT & objCacheBDO.NUMMERNZEICHEN & Mid(VB6.GetItemString(lstRD, i), 1, 9)

                ' A quote at position 12, right after the nine ID characters and two more
                ' characters, marks a string resource; anything else from position 12 on is taken
                ' as a file path.
                If Mid(VB6.GetItemString(lstRD, i), 12, 1) = """" Then
                    'Stringressource
                    strString = Mid(VB6.GetItemString(lstRD, i), 13)
                    strString = Mid(strString, 1, Len(strString) - 1)
                    ' Escape sequences stored in the list line become real carriage return, line
                    ' feed and tab characters before encoding.
                    strString = Replace(strString, objCacheBDO.ESCAPE_WAGENRÜCKLAUFZEICHEN, vbCr)
                    strString = Replace(strString, objCacheBDO.ESCAPE_ZEILENVORSCHUBZEICHEN, vbLf)
                    strString = Replace(strString, objCacheBDO.ESCAPE_TABULATOR, vbTab)

                    ' String bytes use the same encoding as the header and table, so the lengths
                    ' used below are byte counts in that encoding.
                    If optUTF8.Checked = True Then
                        bytRES = System.Text.Encoding.UTF8.GetBytes(strString)
                    Else : bytRES = System.Text.Encoding.Default.GetBytes(strString)
                    End If
                Else
                    'Dateiressource
                    strDatei = Mid(VB6.GetItemString(lstRD, i), 12)
                    ' A path without DOPPELPUNKT that is not rooted either is taken as relative and
                    ' prefixed with the list file's directory, up to its last BACKSLASH or separator.
                    If Mid(VB6.GetItemString(lstRD, i), 12).IndexOf(objCacheBDO.DOPPELPUNKT) = -1 And Not IO.Path.IsPathRooted(strDatei) Then
                        'Relativer Pfad: die Datei liegt im Verzeichnis der Ressourcenliste.
                        strDatei = objCacheBDO.Dateiname.Substring(0, objCacheBDO.Dateiname.LastIndexOfAny((objCacheBDO.BACKSLASH & IO.Path.DirectorySeparatorChar).ToCharArray()) + 1) & strDatei
                    End If


                    'Dateiinhalt einlesen
                    Dim objRES As IO.FileStream
                    Try
                        ' The whole file is read into bytRES; a path that cannot be opened or read
                        ' stops the build.
                        objRES = New System.IO.FileStream(strDatei, IO.FileMode.Open, IO.FileAccess.Read)

                        ' ReDim takes the upper bound, hence Length - 1; an empty file gives an
                        ' empty array and a zero-length resource.
                        ReDim bytRES(objRES.Length - 1)
                        objRES.Read(bytRES, 0, bytRES.Length)
                        objRES.Close()
                    Catch objException As Exception
                        ' Unlike the other failures, this one uses a message box that names the
                        ' resource ID and the resolved path.
                        If blnFehlermeldungenUnterdrücken = False Then
                            'Fehlermeldung
                            MessageBox.Show(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 93) & objCacheBDO.DOPPELPUNKT & vbNewLine & objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 98) & objCacheBDO.LEERZEICHEN & Mid(VB6.GetItemString(lstRD, i), 1, 9) & vbNewLine & objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 99) & objCacheBDO.LEERZEICHEN & strDatei, objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 93), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If

                        ' The output stream is closed before leaving so the file is not held open.
                        objRDD.Close()

                        'Zurücksetzen des Mauszeigers
                        Application.UseWaitCursor = False

                        Exit Sub
                    End Try
                End If

                'Dateirahmen und Position für Ressource schreiben (Beginn und Ende).
                strRDT = strRDT & New String(CChar(objCacheBDO.NULL), 10 - Len(Trim(Str(intPosition)))) & intPosition
                ' Begin and end are recorded around the length, so one entry's end equals the next
                ' entry's begin: a 4-byte resource at 6 gets 6 and 10, and the next one starts at
                ' 10. Str adds a leading space for positive numbers and Trim removes it, and each
                ' number is left-padded to ten characters, so 6 becomes nine padding characters
                ' and "6". The Integer addition throws OverflowException if the total passes its
                ' range.
                intPosition = intPosition + bytRES.Length
                strRDT = strRDT & New String(CChar(objCacheBDO.NULL), 10 - Len(Trim(Str(intPosition)))) & intPosition

                'Ressource in Datei schreiben.
                Try
                    ' Resource bytes follow one another without separators; only the table
                    ' positions mark where each one ends.
                    objRDD.Write(bytRES, 0, bytRES.Length)
                Catch objException As Exception
                    If blnFehlermeldungenUnterdrücken = False Then
                        'Fehlermeldung
                        objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 92))
                    End If

                    'Datei schließen
                    objRDD.Close()

                    'Zurücksetzen des Mauszeigers
                    Application.UseWaitCursor = False

                    Exit Sub
                End Try
                ' After the last entry, the value equals Maximum.
                ProgressBar.Value = i + 1
            Next

            ' The table ends with the entry count, padded the same way to ten characters; three
            ' entries add nine padding characters and "3".
            strRDT = strRDT & New String(CChar(objCacheBDO.NULL), 10 - Len(Trim(Str(lstRD.Items.Count)))) & lstRD.Items.Count

            Try
                'Dateirahmen und Position für Ressource schreiben (Beginn und Ende).
                If optUTF8.Checked = True Then
                    ' The table is encoded like the header and appended after the last resource,
                    ' so it forms the end of the file.
                    bytRDD = System.Text.Encoding.UTF8.GetBytes(strRDT)
                Else
                    bytRDD = System.Text.Encoding.Default.GetBytes(strRDT)
                End If
                objRDD.Write(bytRDD, 0, bytRDD.Length)
            Catch objException As Exception
                If blnFehlermeldungenUnterdrücken = False Then
                    'Fehlermeldung
                    objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 92))
                End If

                'Zurücksetzen des Mauszeigers
                Application.UseWaitCursor = False

                ' Finally still runs on this Exit Sub, so the output stream is closed on every
                ' path through this Try.
                Exit Sub

            Finally
                'Datei schließen
                objRDD.Close()
            End Try

            ' A successful build leaves the bar empty again.
            ProgressBar.Value = 0

            Application.UseWaitCursor = False

            ' Only a build that reaches this point ends a run started with -e2. Every early Exit
            ' Sub leaves the window open. Closing the main form ends the program; under Mono,
            ' Application.Exit hangs when FormClosing ends with End.
            If blnNachOperationSchließen = True Then Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' The tooltip carries the full text of the selected line. The edit and delete buttons and menu
    ''' items are enabled only while an entry is selected, which cmdRessourceBearbeiten and
    ''' cmdRessourceLöschen rely on.
    ''' </summary>
    Private Sub lstRD_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lstRD.SelectedIndexChanged

        If lstRD.SelectedIndex > -1 Then
            ToolTip1.SetToolTip(lstRD, VB6.GetItemString(lstRD, lstRD.SelectedIndex))
            'Schaltflächen für Bearbeiten und Löschen aktivieren
            cmdRessourceBearbeiten.Enabled = True
            cmdRessourceLöschen.Enabled = True
            mnuRessourceBearbeiten.Enabled = True
            mnuRessourceLöschen.Enabled = True
        Else
            'Schaltflächen für Bearbeiten und Löschen deaktivieren
            cmdRessourceBearbeiten.Enabled = False
            cmdRessourceLöschen.Enabled = False
            mnuRessourceBearbeiten.Enabled = False
            mnuRessourceLöschen.Enabled = False
        End If

    End Sub

    Private Sub lstRD_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lstRD.DoubleClick
        ' Like the edit button, a double-click edits only a selected entry.
        If lstRD.SelectedIndex > -1 Then cmdRessourceBearbeiten_Click(New Object(), New EventArgs())
    End Sub

    ''' <summary>
    ''' Closing runs FormClosing, which asks about saving and ends the process.
    ''' </summary>
    Public Sub mnuEnde_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuEnde.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both help entries pass a string from the language resource file to öffneHilfe.
    ''' </summary>
    Public Sub mnuInhalt_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuInhalt.Click
        objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 80))
    End Sub

    Public Sub mnuIndex_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuIndex.Click
        objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 81))
    End Sub

    Public Sub mnuInfo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuInfo.Click
        ' Shown without blocking, unlike the statistics window.
        frmInfo.Show()
    End Sub

    ''' <summary>
    ''' Prompts to save, then starts an empty list under a fresh, unused name in the program
    ''' directory; the output path is that name with its extension changed.
    ''' </summary>
    Public Sub mnuNeu_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuNeu.Click
        'Vor den Neuanfang einen Dialog zum Speichern der bestehenden Datei zeigen
        'wenn "Abbrechen", dann neue Datei nicht anlegen
        If frageObSpeichern() = False Then Exit Sub

        'Entsprechend der Sprache den neuen Dateinamen holen
        objCacheBDO.Dateiname = holeNeuenRDDateiname()

        'Liste leeren
        lstRD.Items.Clear()

        'Tooltips entfernen
        ToolTip1.SetToolTip(lstRD, String.Empty)

        'Textfeld für Ausgabedatei setzen
        txtRDD.Text = System.IO.Path.ChangeExtension(objCacheBDO.Dateiname, objCacheBDO.DATEIERWEITERUNG_RESOURCEDATEI)

        ' The form's Tag supplies the ID that is prefilled when adding a resource, so a new list
        ' starts with an empty one.
        Tag = String.Empty

        'Bearbeiten und Löschen deaktivieren
        cmdRDDateiErstellen.Enabled = False
        cmdRessourceBearbeiten.Enabled = False
        cmdRessourceLöschen.Enabled = False
        mnuRessourceBearbeiten.Enabled = False
        mnuRessourceLöschen.Enabled = False
    End Sub

    ''' <summary>
    ''' Counts up from 1 until no file with that number exists in the program directory and returns
    ''' that path; with numbers 1 and 2 taken, it returns number 3. It only checks, so the file is
    ''' not created until the list is saved.
    ''' </summary>
    Private Function holeNeuenRDDateiname() As String
        Dim i As Integer
        Do
            i = i + 1
        Loop While IO.File.Exists(My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 100) & i & objCacheBDO.DATEIERWEITERUNG_RDEDIT_DATEI)

        Return My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 100) & i & objCacheBDO.DATEIERWEITERUNG_RDEDIT_DATEI
    End Function

    Public Sub mnuÖffnen_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuÖffnen.Click
        'Vor dem Öffnen einen Dialog zum Speichern der bestehenden Datei zeigen
        'wenn "Abbrechen", dann keine Datei öffnen
        If frageObSpeichern() = False Then Exit Sub

        CommonDialogOpen.ShowReadOnly = False
        ' The filter is the localized description, SENKRECHTE_LINIE, then PLATZHALTER_VIELE with
        ' the list file extension, in the description-bar-pattern form the file dialogs expect.
        CommonDialogOpen.Filter = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 96) & objCacheBDO.SENKRECHTE_LINIE & objCacheBDO.PLATZHALTER_VIELE & objCacheBDO.DATEIERWEITERUNG_RDEDIT_DATEI
        ' Cleared so the dialog starts without a preselected name.
        CommonDialogOpen.FileName = String.Empty
        If CommonDialogOpen.ShowDialog() = DialogResult.OK Then
            objCacheBDO.Dateiname = CommonDialogOpen.FileName

            öffneDatei()
        End If
    End Sub

    ''' <summary>
    ''' Loads the list named in objCacheBDO.Dateiname into lstRD, one entry per nonblank line, and
    ''' points txtRDD at the same path with the output extension.
    ''' </summary>
    Private Sub öffneDatei()
        Dim strLine As String
        Dim blnKeineADDDatei As Boolean

        Application.UseWaitCursor = True

        Try
            ' Set before reading, so even a failed open leaves the derived output path in place.
            txtRDD.Text = System.IO.Path.ChangeExtension(objCacheBDO.Dateiname, objCacheBDO.DATEIERWEITERUNG_RESOURCEDATEI)

            lstRD.Items.Clear()

            'Text einlesen
            Dim objTextstream As IO.StreamReader = IO.File.OpenText(objCacheBDO.Dateiname)

            strLine = objTextstream.ReadLine()

            ' A first line of RDE01 marks the format that mnuSpeichern writes; the marker itself
            ' is not added to the list.
            If strLine = "RDE01" Then
                While Not objTextstream.EndOfStream
                    strLine = objTextstream.ReadLine()
                    If strLine <> String.Empty Then lstRD.Items.Add(strLine)
                End While
            Else
                ' Any other first line means an older import file, in which the first line is data
                ' too.
                blnKeineADDDatei = True
            End If
            objTextstream.Close()

            ' The file is reopened from the start with legacy file number 1, so the first line
            ' read above is added as well.
            If blnKeineADDDatei = True Then

                'vorherige Importdatei öffnen und weiterverarbeiten
                FileSystem.FileOpen(1, objCacheBDO.Dateiname, OpenMode.Input)

                While FileSystem.EOF(1) <> True
                    strLine = FileSystem.LineInput(1)
                    If strLine <> String.Empty Then lstRD.Items.Add(strLine)
                End While
                FileSystem.FileClose(1)
            End If

        Catch objException As Exception

            'Fehlermeldung
            objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 97))

            ' On a read error, the help message opens and the button states stay as they were;
            ' lines already added remain in the list.
            Application.UseWaitCursor = False

            Exit Sub
        End Try


        ' A build needs at least one entry.
        If lstRD.Items.Count > 0 Then
            cmdRDDateiErstellen.Enabled = True
        Else
            cmdRDDateiErstellen.Enabled = False
        End If

        'Bearbeiten und Löschen deaktivieren
        cmdRessourceBearbeiten.Enabled = False
        cmdRessourceLöschen.Enabled = False
        mnuRessourceBearbeiten.Enabled = False
        mnuRessourceLöschen.Enabled = False

        Application.UseWaitCursor = False

    End Sub

    ''' <summary>
    ''' Returns False on Cancel and when the save chosen with Yes fails. Yes saves first, No
    ''' discards, and an empty list is never asked about.
    ''' </summary>
    Private Function frageObSpeichern() As Boolean
        Dim result As MsgBoxResult
        '    Öffnen eines Dialoges bei Einträgen in lstRD zum Abfragen,
        '    ob diese Datei vorher noch gespeichert werden soll.
        If lstRD.Items.Count > 0 Then
            result = MsgBox(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 94), MsgBoxStyle.YesNoCancel, objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 95))
            Select Case result
                Case MsgBoxResult.Yes
                    'vorherige Datei speichern
                    Call mnuSpeichern_Click(mnuSpeichern, New System.EventArgs())
                    ' mnuSpeichern resets and sets this flag itself, so it reflects only the save
                    ' just made.
                    If blnSpeichernFehlgeschlagen = True Then Return False
                Case MsgBoxResult.Cancel
                    'Menüaufruf verlassen
                    Application.UseWaitCursor = False
                    ' Cancel also clears the wait cursor that a caller may have set.
                    Return False
            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes the list to objCacheBDO.Dateiname; when no name is set yet, it hands over to Save As,
    ''' which sets a name and calls back here.
    ''' </summary>
    Public Sub mnuSpeichern_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuSpeichern.Click
        Dim objRDDFile As System.IO.StreamWriter
        Dim intZähler As Integer

        Application.UseWaitCursor = True
        ' Cleared first so a failure from an earlier save does not linger.
        blnSpeichernFehlgeschlagen = False

        If objCacheBDO.Dateiname = String.Empty Then
            Call mnuSpeichernUnter_Click(eventSender, eventArgs)
            ' The nested call has already saved or been cancelled, so nothing is left to do here.
            Exit Sub
        End If

        Try
            ' CreateText overwrites the file. It writes "RDE01" and then one entry per line, the
            ' format the open routine expects. Using closes the file on a write error too.
            objRDDFile = System.IO.File.CreateText(objCacheBDO.Dateiname)
            Using objRDDFile
                objRDDFile.WriteLine("RDE01")

                For intZähler = 0 To lstRD.Items.Count - 1
                    objRDDFile.WriteLine(lstRD.Items(intZähler).ToString)
                Next
            End Using
        Catch
            'Fehlermeldung; die Liste gilt als nicht gespeichert
            blnSpeichernFehlgeschlagen = True
            ' Same message as a failed write during a build.
            objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 92))
        End Try

        Application.UseWaitCursor = False

    End Sub

    ''' <summary>
    ''' Asks for a new list file name, derives the output path from it and saves through
    ''' mnuSpeichern.
    ''' </summary>
    Public Sub mnuSpeichernUnter_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuSpeichernUnter.Click
        Application.UseWaitCursor = True

        ' The dialog asks before replacing an existing file.
        CommonDialogSave.OverwritePrompt = True
        CommonDialogSave.Filter = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 96) & objCacheBDO.SENKRECHTE_LINIE & objCacheBDO.PLATZHALTER_VIELE & objCacheBDO.DATEIERWEITERUNG_RDEDIT_DATEI
        ' Cleared so that an empty name after the dialog means it was cancelled; the dialog result
        ' itself is not checked.
        CommonDialogSave.FileName = String.Empty
        CommonDialogSave.ShowDialog()

        If CommonDialogSave.FileName = String.Empty Then
            Application.UseWaitCursor = False

            Exit Sub
        End If

        objCacheBDO.Dateiname = CommonDialogSave.FileName

        ' LastIndexOf is zero-based and so equals the number of characters before the last PUNKT,
        ' which Mid takes from position 1; for a name whose last PUNKT is at index 6, the first
        ' six characters are kept and the output extension is appended. The name must contain
        ' PUNKT, since Mid rejects a negative length.
        txtRDD.Text = Mid(objCacheBDO.Dateiname, 1, objCacheBDO.Dateiname.LastIndexOf(objCacheBDO.PUNKT)) & objCacheBDO.DATEIERWEITERUNG_RESOURCEDATEI

        ' The save reads the name that was just set.
        Call mnuSpeichern_Click(eventSender, eventArgs)

        Application.UseWaitCursor = False
    End Sub

    Public Sub mnuRessourceHinzufügen_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuRessourceHinzufügen.Click
        Call cmdRessourceHinzufügen_Click(New Object(), New EventArgs())
    End Sub

    Public Sub mnuRessourceBearbeiten_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuRessourceBearbeiten.Click
        Call cmdRessourceBearbeiten_Click(New Object(), New EventArgs())
    End Sub

    Public Sub mnuRessourceLöschen_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuRessourceLöschen.Click
        Call cmdRessourceLöschen_Click(New Object(), New EventArgs())
    End Sub

    Public Sub mnuStatistik_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuStatistik.Click
        ' Modal, so the editor waits until the statistics window closes.
        frmStatistik.ShowDialog()
    End Sub


#End Region

    ''' <summary>
    ''' Unless the program was started with -e2, a Cancel or a failed save in the prompt keeps the
    ''' window open. After that, the helper libraries are closed, the updater is started if an
    ''' update check asked for it, and End stops the process.
    ''' </summary>
    Private Sub frmHaupt_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        If blnNachOperationSchließen = False Then
            If frageObSpeichern() = False Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        'DLLs und Addins entladen
        objEinstellungFacade.schließeUpdateDLL()
        objEinstellungFacade.schließeErrorReportDLL()
        objEinstellungFacade.schließeLicenseDLL()
        objEinstellungFacade.schließeHepHelpDLL()

        ' The update starts only after all four libraries above have been closed.
        If blnUpdateStarten = True Then
            objEinstellungFacade.starteUpdate()
        End If

        'Mutex freigeben
        Try
            ' Only an owning thread may release a mutex; if ownership was not granted at creation,
            ' or objMutex was never set, the call throws and the error is ignored so that closing
            ' continues.
            objMutex.ReleaseMutex()
        Catch objException As Exception
            'Fehler ignorieren
        End Try

        'Programm beenden
        End
    End Sub

    ''' <summary>
    ''' Order matters here: settings and customer data come first, then the language path, the
    ''' resource file path and library initialisation, and only then the images and the list file,
    ''' which read from the paths set earlier.
    ''' </summary>
    Private Sub frmHaupt_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim blnSetupDurchgeführt As Boolean
        Dim blnEingestelltenLizenzschlüsselKopieren As Boolean

        'Diese Instanz-Variable verhindert, dass Anwendung doppelt aufgerufen wird.
        objMutex = New Threading.Mutex(True, objCacheBDO.MUTEX)

        Me.Icon = My.Resources.RDEdit

        'Einstellungen werden nur hier geladen.
        'False =  Einstellungsdatei exisitert nicht
        If objEinstellungFacade.holeEinstellung() = False Then

            ' Settings missing from the user profile are seeded from a copy in the program
            ' directory; this marks the first run and triggers the default values below. Without
            ' such a copy, nothing is marked.
            If IO.File.Exists(My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objCacheBDO.DATEINAME_EINSTELLUNG & objCacheBDO.DATEIERWEITERUNG_EINSTELLUNG) = True Then

                'Die Einstellungsdatei befindet sich im Installationsverzeichnis und wird in das Benutzerprofil kopiert
                IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RDEdit\")

                'Hinzufügen des Einstellungsdatei im Benutzerprofil (überschreiben)
                IO.File.Copy(My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objCacheBDO.DATEINAME_EINSTELLUNG & objCacheBDO.DATEIERWEITERUNG_EINSTELLUNG, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\RDEdit\" & objCacheBDO.DATEINAME_EINSTELLUNG & objCacheBDO.DATEIERWEITERUNG_EINSTELLUNG, True)

                'Lade aktualisierte Einstellungsdatei
                blnSetupDurchgeführt = True
                ' Read again so that the copied file is loaded.
                objEinstellungFacade.holeEinstellung()
            End If


        End If

        'Bei Updateinstallation oder Aktivierung Kundendaten einlesen
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\CustomerData.xml") = True Then
            ' A customer-data XML file in the program directory is imported once: its customer
            ' number, licensee name and key go into the settings, which are saved, and the file is
            ' then deleted, with a failed delete ignored.
            Dim structCustomerData As New LanreTec.License.License.structCustomerData

            Dim objFileStream As New System.IO.FileStream(My.Application.Info.DirectoryPath & "\CustomerData.xml", IO.FileMode.Open, IO.FileAccess.Read)
            Dim objXmlSerializer As New System.Xml.Serialization.XmlSerializer(structCustomerData.GetType)
            structCustomerData = DirectCast(objXmlSerializer.Deserialize(objFileStream), LanreTec.License.License.structCustomerData)
            objFileStream.Close()

            objEinstellungBDO.Kundennummer = structCustomerData.strCustomerID

            ' Numeric character references in the licensee name are replaced by their characters,
            ' for example "&#65;" becomes "A". CInt reads the digits as decimal. Replace handles
            ' every copy of the same reference at once. A missing ";" makes Substring throw.
            While structCustomerData.strLicenseeName.Contains("&#")

                Dim i As Integer
                Dim strHEX As String

                i = structCustomerData.strLicenseeName.IndexOf("&#")
                strHEX = structCustomerData.strLicenseeName.Substring(i + 2, structCustomerData.strLicenseeName.IndexOf(";", i) - i - 2)

                structCustomerData.strLicenseeName = structCustomerData.strLicenseeName.Replace("&#" & strHEX & ";", Chr(CInt(strHEX)))
            End While

            objEinstellungBDO.Lizenzname = structCustomerData.strLicenseeName
            objEinstellungBDO.Lizenzschlüssel = structCustomerData.strLicenseKey

            ' Saves the imported license data before the file is removed.
            objEinstellungFacade.setzeEinstellung()

            Try
                My.Computer.FileSystem.DeleteFile(My.Application.Info.DirectoryPath & "\CustomerData.xml")
            Catch objException As Exception
            End Try

            ' Keeps the imported key from being replaced by the test key below.
            blnEingestelltenLizenzschlüsselKopieren = True
        End If

        ' First-run defaults are the test key unless one was imported, the UI language from the
        ' installed culture if it is en or de and en otherwise (fr gives en), and automatic
        ' updates on; all are then saved.
        If blnSetupDurchgeführt = True Then

            'Standardwerte setzen, wenn kein eingestelter Lizenzschlüssel vorhanden
            If blnEingestelltenLizenzschlüsselKopieren = False Then objEinstellungBDO.Lizenzschlüssel = objCacheBDO.LIZENZSCHLÜSSEL_TESTLIZENZ

            'Standardsprache auslesen
            If System.Globalization.CultureInfo.InstalledUICulture.TwoLetterISOLanguageName = "en" Or System.Globalization.CultureInfo.InstalledUICulture.TwoLetterISOLanguageName = "de" Then
                objEinstellungBDO.StandardSprache = System.Globalization.CultureInfo.InstalledUICulture.TwoLetterISOLanguageName
            Else
                objEinstellungBDO.StandardSprache = "en"
            End If

            objEinstellungBDO.AutomatischesUpdate = True

            objEinstellungFacade.setzeEinstellung()
        End If

        'Funktion zum Vertauschen der angezeigten Oberflächensprache.
        setzeSprache(objEinstellungBDO.StandardSprache, True)

        'Initialisierung der RDD.DLL
        objCacheBDO.PfadRessourceDatei = My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objCacheBDO.DATEINAME_RESOURCEDATEI & objCacheBDO.DATEIERWEITERUNG_RESOURCEDATEI

        'Initialisierung der HepHelp.DLL
        objEinstellungFacade.initialisiereHepHelpDLL()

        'Initialisierung der License.DLL
        If objEinstellungFacade.initialisiereLicenseDLL(blnSetupDurchgeführt, False) = False Then Application.Exit() : Exit Sub

        'Initialisierung der ErrorReport.DLL
        objEinstellungFacade.initialisiereErrorReportDLL()

        'Initialisierung der Update.DLL
        objEinstellungFacade.initialisiereUpdateDLL()

        'Überprüfung auf Updates
        If blnSetupDurchgeführt = True Then
            ' On the first run, beimStartPrüfen's answer replaces the default set above.
            objEinstellungBDO.AutomatischesUpdate = objEinstellungFacade.beimStartPrüfen()
        End If
        ' If an update is found, the flag is left for FormClosing and Load stops here without
        ' loading images or a list.
        If objEinstellungBDO.AutomatischesUpdate Then
            If objEinstellungFacade.aufUpdatesPrüfen(False) = True Then
                blnUpdateStarten = True
                Application.Exit()
                Exit Sub
            End If
        End If

        ' Setting Checked raises CheckedChanged, whose handler saves only when the value differs,
        ' so nothing is written here.
        mnuAutomatischesUpdate.Checked = objEinstellungBDO.AutomatischesUpdate

        ' Images come by fixed ID from the general resource file, not the language file.
        cmdRessourceHinzufügen.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1009)
        cmdRessourceBearbeiten.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1005)
        cmdRessourceLöschen.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1006)

        mnuNeu.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1001)
        mnuÖffnen.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1002)
        mnuSpeichern.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1003)
        mnuSpeichernUnter.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1007)
        mnuEnde.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1004)

        mnuRessourceHinzufügen.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1009)
        mnuRessourceBearbeiten.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1005)
        mnuRessourceLöschen.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1006)
        mnuKopiereKommandozeile.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1036)

        mnuStatistik.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1033)

        mnuSprache.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1034)
        mnuDeutsch.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 9001)
        mnuEnglish.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 9002)

        mnuUpdate.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1035)
        mnuJetztPrüfen.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1035)

        mnuInhalt.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1031)
        mnuIndex.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1031)
        mnuInfo.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 1032)

        mnuLizenzdatenÄndern.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 5901)
        mnuVollversionBestellen.Image = objRDDLL.RDPicture(objCacheBDO.PfadRessourceDatei, 5902)

        ' Processes pending window messages before the list file is read.
        Application.DoEvents()

        ' With two or more arguments, -i and -o each take the argument that follows them. Because
        ' IndexOf gives -1 when -i is absent, the first argument is then used as the list file. A
        ' missing value after -i or -o shows the message and keeps the previous value; for
        ' example, -i a -o b -q -e2 builds b from a without messages and closes.
        If My.Application.CommandLineArgs.Count > 1 Then
            'Es sind Parameter erfasst worden

            Try
                objCacheBDO.Dateiname = My.Application.CommandLineArgs.Item(My.Application.CommandLineArgs.IndexOf("-i") + 1)
            Catch objException As Exception
                'Fehlermeldung
                objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 83))
            End Try

            öffneDatei()

            Try
                If My.Application.CommandLineArgs.Contains("-o") Then txtRDD.Text = My.Application.CommandLineArgs.Item(My.Application.CommandLineArgs.IndexOf("-o") + 1)
            Catch objException As Exception
                'Fehlermeldung
                objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 83))
            End Try

            ' -q, -e1 and -e2 are matched as whole arguments in any position.
            blnFehlermeldungenUnterdrücken = My.Application.CommandLineArgs.Contains("-q")
            blnOperationSofortStarten = My.Application.CommandLineArgs.Contains("-e1") Or My.Application.CommandLineArgs.Contains("-e2")
            blnNachOperationSchließen = My.Application.CommandLineArgs.Contains("-e2")
        Else
            'Es sind keine Parameter oder nur eine Einlesedatei erfasst worden

            If My.Application.CommandLineArgs.Count = 1 Then

                'Übergebene Datei öffnen
                objCacheBDO.Dateiname = My.Application.CommandLineArgs.Item(0)
                öffneDatei()
            Else

                'Hinzufügen neuer Resource-Datei
                objCacheBDO.Dateiname = holeNeuenRDDateiname()

                txtRDD.Text = System.IO.Path.ChangeExtension(objCacheBDO.Dateiname, objCacheBDO.DATEIERWEITERUNG_RESOURCEDATEI)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the build requested by -e1 or -e2 once the form is first shown, after Load has read the
    ''' list and the options.
    ''' </summary>
    Private Sub frmHaupt_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If blnOperationSofortStarten = True Then erstelleRD()
    End Sub

#Region "Menü Dialog"
    ''' <summary>
    ''' At start-up, only the language resource path is set. A later change goes through
    ''' ändereSprache, is saved as the default and refreshes the license info. In both cases every
    ''' caption and tooltip is reloaded from the language file.
    ''' </summary>
    Private Sub setzeSprache(ByVal strSpracheID As String, ByVal blnProgrammstart As Boolean)

        If blnProgrammstart Then
            objCacheBDO.PfadRessourceDateiSprache = My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objCacheBDO.DATEINAME_RESOURCEDATEI_SPRACHE & strSpracheID & objCacheBDO.DATEIERWEITERUNG_RESOURCEDATEI
        Else

            objEinstellungFacade.ändereSprache(strSpracheID)

        End If

        Me.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 1)

        optUTF8.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 52)
        optANSI.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 53)

        cmdRDDateiErstellen.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 51)

        mnuDatei.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 61)
        mnuNeu.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 62)
        mnuÖffnen.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 63)
        mnuSpeichern.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 64)
        mnuSpeichernUnter.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 65)
        mnuEnde.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 66)
        mnuBearbeiten.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 67)
        mnuRessourceHinzufügen.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 68)
        mnuRessourceBearbeiten.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 69)
        mnuRessourceLöschen.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 70)
        mnuKopiereKommandozeile.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 84)
        mnuExtras.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 71)
        mnuStatistik.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 72)

        mnuSprache.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 73)
        mnuDeutsch.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 74)
        mnuEnglish.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 75)

        mnuUpdate.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 76)

        mnuJetztPrüfen.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 77)
        mnuAutomatischesUpdate.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 78)

        mnuHilfe.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 79)
        mnuInhalt.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 80)
        mnuIndex.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 81)
        mnuInfo.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 82)

        mnuLizenzdatenÄndern.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5001)
        mnuVollversionBestellen.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5002)

        ToolTip1.SetToolTip(cmdRessourceHinzufügen, objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 68))
        ToolTip1.SetToolTip(cmdRessourceBearbeiten, objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 69))
        ToolTip1.SetToolTip(cmdRessourceLöschen, objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 70))

        ' Only de and en change the check marks; any other ID leaves them as they were.
        Select Case strSpracheID
            Case "de"
                mnuDeutsch.Checked = True
                mnuEnglish.Checked = False
            Case "en"
                mnuDeutsch.Checked = False
                mnuEnglish.Checked = True
        End Select

        If blnProgrammstart = False Then
            objEinstellungBDO.StandardSprache = strSpracheID
            objEinstellungFacade.setzeEinstellung()

            objEinstellungFacade.holeLizenzinfo()
        End If
    End Sub

    Private Sub mnuDeutsch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeutsch.Click
        setzeSprache("de", False)
    End Sub

    Private Sub mnuEnglish_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEnglish.Click
        setzeSprache("en", False)
    End Sub


    Private Sub mnuJetztPrüfen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuJetztPrüfen.Click
        ' Application.Exit raises FormClosing, which may still ask about saving and then starts
        ' the update because the flag is set.
        If objEinstellungFacade.aufUpdatesPrüfen(True) = True Then
            blnUpdateStarten = True
            Application.Exit()
        Else
            '(Die Mitteilung ist im Update-Menü der Dll vorhanden)
        End If
    End Sub

    Private Sub mnuAutomatischesUpdate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAutomatischesUpdate.CheckedChanged
        'Einstellung nur bei Änderung speichern
        If objEinstellungBDO.AutomatischesUpdate <> mnuAutomatischesUpdate.Checked Then
            objEinstellungBDO.AutomatischesUpdate = mnuAutomatischesUpdate.Checked
            objEinstellungFacade.setzeEinstellung()
        End If
    End Sub

    Private Sub mnuVollversionBestellen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuVollversionBestellen.Click
        ' The dialog's result and the current language go to ändereLizenzdaten.
        objEinstellungFacade.ändereLizenzdaten(objCacheBDO.Lizenz.showFullVersionDialog(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5501), objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5502), objCacheBDO.Adressdaten, objCacheBDO.ONLINE_BESTELL_URL, objCacheBDO.MUTEX), objEinstellungBDO.StandardSprache)
    End Sub

    Private Sub mnuLizenzdatenÄndern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLizenzdatenÄndern.Click

        ' In provisional mode, the registration dialog receives the stored customer number, name
        ' and key; otherwise it is called without data.
        If objCacheBDO.Lizenz.getLicenseMode = LicenseMode.Provisional Then
            Dim structCustomerData As LanreTec.License.License.structCustomerData
            structCustomerData.strCustomerID = objEinstellungBDO.Kundennummer
            structCustomerData.strLicenseeName = objEinstellungBDO.Lizenzname
            structCustomerData.strLicenseKey = objEinstellungBDO.Lizenzschlüssel
            objEinstellungFacade.ändereLizenzdaten(objCacheBDO.Lizenz.showRegistrationDialog(structCustomerData), objEinstellungBDO.StandardSprache)
        Else
            objEinstellungFacade.ändereLizenzdaten(objCacheBDO.Lizenz.showRegistrationDialog(), objEinstellungBDO.StandardSprache)
        End If
    End Sub
#End Region

#Region "Ressource Dialog"
    Private Sub cmdRessourceHinzufügen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRessourceHinzufügen.Click
        ' Unregistered mode blocks adding once the list has more than ten entries: at ten, an
        ' eleventh may still be added; at eleven, the notice and the full-version dialog appear
        ' instead.
        If objCacheBDO.Lizenz.getLicenseMode = LicenseMode.Unregistered And lstRD.Items.Count > 10 Then
            objEinstellungFacade.öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5052))
            objEinstellungFacade.ändereLizenzdaten(objCacheBDO.Lizenz.showFullVersionDialog(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5501), objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5502), objCacheBDO.Adressdaten, objCacheBDO.ONLINE_BESTELL_URL, objCacheBDO.MUTEX), objEinstellungBDO.StandardSprache)
        Else
            frmRessourceBearbeiten.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 68)
            ' The edit form's ID box is prefilled from this form's Tag, which New clears.
            frmRessourceBearbeiten.txtRessourceID.Text = CType(Tag, String)
            frmRessourceBearbeiten.ShowDialog()
        End If
    End Sub

    Private Sub cmdRessourceBearbeiten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRessourceBearbeiten.Click
        frmRessourceBearbeiten.Text = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 69)
        ' The ID is the text before the first DOPPELPUNKT with its leading NULL-character padding
        ' removed; seven padding characters followed by 42 give 42. Callers reach this only with
        ' an entry selected.
        frmRessourceBearbeiten.txtRessourceID.Text = Mid(VB6.GetItemString(lstRD, lstRD.SelectedIndex), 1, InStr(1, VB6.GetItemString(lstRD, lstRD.SelectedIndex), objCacheBDO.DOPPELPUNKT, CompareMethod.Binary) - 1).TrimStart(CChar(objCacheBDO.NULL))

        ' The character two past DOPPELPUNKT decides the type: a quote means a string resource,
        ' the same test erstelleRD makes at position 12.
        If Mid(VB6.GetItemString(lstRD, lstRD.SelectedIndex), InStr(1, VB6.GetItemString(lstRD, lstRD.SelectedIndex), objCacheBDO.DOPPELPUNKT, CompareMethod.Binary) + 2, 1) = """" Then
            frmRessourceBearbeiten.optStringRessource.Checked = True
            Dim strString As String = Mid(VB6.GetItemString(lstRD, lstRD.SelectedIndex), InStr(1, VB6.GetItemString(lstRD, lstRD.SelectedIndex), objCacheBDO.DOPPELPUNKT, CompareMethod.Binary) + 3)
            ' Text from three past DOPPELPUNKT minus the last character is the value without its
            ' surrounding quotes; escape sequences stay as stored.
            frmRessourceBearbeiten.txtString.Text = Mid(strString, 1, Len(strString) - 1)
        Else
            frmRessourceBearbeiten.optDateiRessource.Checked = True
            ' A file resource keeps its path as written, whether relative or rooted.
            frmRessourceBearbeiten.txtDatei.Text = Mid(VB6.GetItemString(lstRD, lstRD.SelectedIndex), InStr(1, VB6.GetItemString(lstRD, lstRD.SelectedIndex), objCacheBDO.DOPPELPUNKT, CompareMethod.Binary) + 2)
        End If

        frmRessourceBearbeiten.ShowDialog()

    End Sub

    Private Sub cmdRessourceLöschen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRessourceLöschen.Click
        ' Needs a selected entry; the delete controls are enabled only then.
        lstRD.Items.RemoveAt(lstRD.SelectedIndex)

        ' An empty list cannot be built.
        If lstRD.Items.Count = 0 Then
            'Erstellen-Button deaktivieren
            cmdRDDateiErstellen.Enabled = False
        End If
    End Sub
#End Region

#Region "Kopieren Kommandozeile"
    Private Sub mnuKopiereKommandozeile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuKopiereKommandozeile.Click
        ' The command line names the executable with the current list file and output path, each
        ' in quotes, in the -i and -o form that Load reads.
        Dim strCommandline As String = "RDEdit.exe -i """ & objCacheBDO.Dateiname & """ -o """ & txtRDD.Text & """"

        Try
            ' Clipboard failures are ignored; the message below still shows the command line, with
            ' %1 in the localized text replaced by it, so it can be copied by hand.
            Clipboard.SetText(strCommandline, TextDataFormat.Text)
        Catch objException As Exception

        End Try

        MessageBox.Show(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 85).Replace("%1", strCommandline), objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 86), MessageBoxButtons.OK)
    End Sub
#End Region

End Class
End Namespace
