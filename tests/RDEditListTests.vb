Imports Xunit
Imports RDEdit.LayerUI.Forms

''' <summary>
''' R3-R12: Ressourcenlisten bearbeiten und RD-Dateien erstellen, dann die Regeln dazu: vergebene
''' IDs, die Grenze ohne Lizenz und die Tabelle der RD-Datei.
''' </summary>
Public Class RDEditListTests

    ''' <summary>
    ''' Ein Eintrag der Liste mit der ID i und dem Text i.
    ''' </summary>
    Private Shared Function eintrag(ByVal i As Integer, Optional ByVal strText As String = Nothing) As String
        ' Formats a string entry as the list stores it: nine-digit ID, colon, space, quoted text.
        ' For example, eintrag(7) gives 000000007: "7", and eintrag(2, "zwö") gives 000000002:
        ' "zwö". File entries have unquoted paths and are written as literals in the tests.
        Return i.ToString("000000000") & ": """ & If(strText, i.ToString()) & """"
    End Function

    ''' <summary>
    ''' The dialog handler must be armed before the click, because PerformClick returns only after
    ''' the modal dialog closes; the timer ticks inside its loop. The answer to a follow-up message
    ''' is armed inside the dialog action, just before OK, so it catches the message that OK raises.
    ''' None means no message is expected.
    ''' </summary>
    Private Shared Sub fügeStringHinzu(ByVal strID As String, Optional ByVal objAntwort As DialogResult = DialogResult.None)
        imRessourcendialog(Sub(objDialog)
                               objDialog.txtRessourceID.Text = strID
                               objDialog.optStringRessource.Checked = True
                               objDialog.txtString.Text = "neu"
                               If objAntwort <> DialogResult.None Then beantworteMeldung(objAntwort)
                           End Sub)
        frmHaupt().mnuRessourceHinzufügen.PerformClick()
    End Sub

    Private Shared Sub erstelle(ByVal strZiel As String)
        frmHaupt().txtRDD.Text = strZiel
        frmHaupt().cmdRDDateiErstellen.PerformClick()
    End Sub

    ''' <summary>
    ''' -e2 ends the program, so that run uses its own process on a copy, and beendet fails it after
    ''' 30 seconds. -e1 runs in the test process; it creates the file but leaves the form visible.
    ''' With a missing resource file and -q, no message box may appear, so the armed timer records
    ''' no title and is stopped by hand.
    ''' </summary>
    <Fact> Public Sub R3_StapelbetriebErstelltMitE2UndEndet_E1BleibtOffen_QZeigtKeineMeldung()
        Dim strListe As String = neueListe(eintrag(1, "eins"), eintrag(2, "zwö"))
        Dim strZiel As String = IO.Path.Combine(IO.Path.GetDirectoryName(strListe), "aus.rd")
        Assert.True(beendet(starte(kopiereRDEdit(), "-i """ & strListe & """ -o """ & strZiel & """ -e2 -q", neuerOrdner(), New Text.StringBuilder)))
        Assert.Equal("zwö", objRDDLL.RDString(strZiel, 2))

        IO.File.Delete(strZiel)
        starteRDEdit(Nothing, "-i", strListe, "-o", strZiel, "-e1")
        Assert.Equal("eins", objRDDLL.RDString(strZiel, 1))
        Assert.True(frmHaupt().Visible)

        Dim objÜberschrift As New Text.StringBuilder
        Dim objTimer As Timer = beantworteMeldung(DialogResult.OK, objÜberschrift)
        starteRDEdit(Nothing, "-i", neueListe("000000001: fehlt.bin"), "-o", strZiel, "-e1", "-q")
        objTimer.Stop()
        Assert.Equal(String.Empty, objÜberschrift.ToString())
    End Sub

    ''' <summary>
    ''' Cancel keeps the list and Yes saves it before clearing. After New, the target is text 100
    ''' followed by "1.rd".
    ''' </summary>
    <Fact> Public Sub R4_NeuFragtNachDemSpeichern_JaSpeichertNeinVerwirftAbbrechenBleibt()
        Dim strListe As String = neueListe(eintrag(1))
        starteRDEdit(Nothing, strListe)
        beantworteMeldung(DialogResult.Cancel)
        frmHaupt().mnuNeu.PerformClick()
        Assert.Equal({eintrag(1)}, einträge())

        frmHaupt().lstRD.Items.Add(eintrag(2))
        beantworteMeldung(DialogResult.Yes)
        frmHaupt().mnuNeu.PerformClick()
        Assert.Empty(einträge())
        Assert.Equal({"RDE01", eintrag(1), eintrag(2)}, IO.File.ReadAllLines(strListe))
        Assert.EndsWith(holeText(100) & "1.rd", frmHaupt().txtRDD.Text)

        ' Die neue Liste liegt neben ihrer RD-Datei; das Erstellen überschreibt sie nicht.
        Dim strNeu As String = IO.Path.ChangeExtension(frmHaupt().txtRDD.Text.Replace("\", "/"), ".rde")
        ' The new list and its RD file lie next to the default target rather than in a test
        ' folder, so Finally deletes them even when an assertion fails. Backslashes are turned
        ' into slashes for this platform.
        Try
            fügeStringHinzu("3")
            frmHaupt().mnuSpeichern.PerformClick()
            frmHaupt().cmdRDDateiErstellen.PerformClick()
            Assert.Equal({"RDE01", eintrag(3, "neu")}, IO.File.ReadAllLines(strNeu))
            Assert.Equal("neu", objRDDLL.RDString(IO.Path.ChangeExtension(strNeu, ".rd"), 3))
        Finally
            IO.File.Delete(strNeu)
            IO.File.Delete(IO.Path.ChangeExtension(strNeu, ".rd"))
        End Try

        ' No discards the removal, so the file still has three lines: RDE01 and two entries.
        starteRDEdit(Nothing, strListe)
        frmHaupt().lstRD.Items.RemoveAt(0)
        beantworteMeldung(DialogResult.No)
        frmHaupt().mnuNeu.PerformClick()
        Assert.Empty(einträge())
        Assert.Equal(3, IO.File.ReadAllLines(strListe).Length)
    End Sub

    ''' <summary>
    ''' The blank line in the first list is skipped. The second file has no RDE01 header; the
    ''' message shown for it is answered No, the entries still load, and the target becomes the same
    ''' name with ".rd".
    ''' </summary>
    <Fact> Public Sub R5_ÖffnenLiestListenMitUndOhneRDE01()
        starteRDEdit(Nothing)
        wähleDatei(neueListe(eintrag(1), "", eintrag(2)))
        frmHaupt().mnuÖffnen.PerformClick()
        Assert.Equal({eintrag(1), eintrag(2)}, einträge())

        Dim strAlt As String = IO.Path.Combine(neuerOrdner(), "alt.txt")
        IO.File.WriteAllLines(strAlt, {eintrag(3)})
        beantworteMeldung(DialogResult.No)
        wähleDatei(strAlt)
        frmHaupt().mnuÖffnen.PerformClick()
        Assert.Equal({eintrag(3)}, einträge())
        Assert.Equal(IO.Path.ChangeExtension(strAlt, ".rd"), frmHaupt().txtRDD.Text)
    End Sub

    ''' <summary>
    ''' Save writes RDE01 and then each entry. Save As writes to the new path and moves the target
    ''' next to it.
    ''' </summary>
    <Fact> Public Sub R6_SpeichernUndSpeichernUnter()
        Dim strListe As String = neueListe(eintrag(1))
        starteRDEdit(Nothing, strListe)
        frmHaupt().lstRD.Items.Add(eintrag(2))
        frmHaupt().mnuSpeichern.PerformClick()
        Assert.Equal({"RDE01", eintrag(1), eintrag(2)}, IO.File.ReadAllLines(strListe))

        Dim strNeu As String = IO.Path.Combine(neuerOrdner(), "neu.rde")
        wähleDatei(strNeu)
        frmHaupt().mnuSpeichernUnter.PerformClick()
        Assert.Equal({"RDE01", eintrag(1), eintrag(2)}, IO.File.ReadAllLines(strNeu))
        Assert.Equal(IO.Path.ChangeExtension(strNeu, ".rd"), frmHaupt().txtRDD.Text)

        ' Scheitert das Speichern, sagt es das, und Ja vor Neu verwirft die Liste nicht.
        IO.Directory.Delete(IO.Path.GetDirectoryName(strNeu), True)
        ' Deleting the folder makes Save fail. The failure shows as help text 92 on standard
        ' error, and Yes before New then keeps the list.
        Assert.Contains(holeText(92), ausgabe(Sub() frmHaupt().mnuSpeichern.PerformClick()))
        beantworteMeldung(DialogResult.Yes)
        frmHaupt().mnuNeu.PerformClick()
        Assert.Equal({eintrag(1), eintrag(2)}, einträge())
    End Sub

    ''' <summary>
    ''' The first dialog sets ID 5 and leaves the string option as it opens.
    ''' </summary>
    <Fact> Public Sub R7_HinzufügenVonStringUndDateiRelativZurListe()
        Dim strListe As String = neueListe()
        Dim strBild As String = IO.Path.Combine(IO.Path.GetDirectoryName(strListe), "bilder/bild.png")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strBild))
        IO.File.WriteAllBytes(strBild, {1, 2, 3})
        starteRDEdit(Nothing, strListe)
        imRessourcendialog(Sub(objDialog)
                               objDialog.txtRessourceID.Text = "5"
                               objDialog.txtString.Text = "fünf"
                           End Sub)
        frmHaupt().mnuRessourceHinzufügen.PerformClick()
        Assert.Equal({eintrag(5, "fünf")}, einträge())

        ' The file dialog opens from inside the modal resource dialog, so its handler is armed
        ' there. No ID is entered, and the entry gets 6, one above the highest. The path is stored
        ' relative to the list's folder.
        imRessourcendialog(Sub(objDialog)
                               objDialog.optDateiRessource.Checked = True
                               wähleDatei(strBild)
                               objDialog.cmdDateiWählen.PerformClick()
                           End Sub)
        frmHaupt().cmdRessourceHinzufügen.PerformClick()
        Assert.Equal({eintrag(5, "fünf"), "000000006: bilder/bild.png"}, einträge())
        Assert.True(frmHaupt().cmdRDDateiErstellen.Enabled)
    End Sub

    ''' <summary>
    ''' Editing stays disabled until an entry is selected. The dialog opens with title text 69 and
    ''' the entry's ID and text.
    ''' </summary>
    <Fact> Public Sub R8_BearbeitenÜbernimmtDenEintragInDenDialog()
        Dim strListe As String = neueListe(eintrag(1, "eins"), "000000002: alt.bin")
        starteRDEdit(Nothing, strListe)
        Assert.False(frmHaupt().mnuRessourceBearbeiten.Enabled)
        frmHaupt().lstRD.SelectedIndex = 0
        Assert.True(frmHaupt().mnuRessourceBearbeiten.Enabled And frmHaupt().cmdRessourceBearbeiten.Enabled)

        Dim strGelesen As String = Nothing
        imRessourcendialog(Sub(objDialog)
                               strGelesen = objDialog.Text & "|" & objDialog.txtRessourceID.Text & "|" & objDialog.txtString.Text
                               objDialog.txtString.Text = "EINS"
                           End Sub)
        frmHaupt().mnuRessourceBearbeiten.PerformClick()
        Assert.Equal(holeText(69) & "|1|eins", strGelesen)
        Assert.Equal({eintrag(1, "EINS"), "000000002: alt.bin"}, einträge())

        frmHaupt().lstRD.SelectedIndex = 1
        imRessourcendialog(Sub(objDialog)
                               strGelesen = objDialog.txtDatei.Text
                               objDialog.txtDatei.Text = IO.Path.Combine(IO.Path.GetDirectoryName(strListe), "neu.bin")
                           End Sub)
        ' OnDoubleClick is protected, so reflection raises DoubleClick as a user would. A file
        ' entry shows its stored relative path, and an absolute path typed in is stored relative
        ' to the list again.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmHaupt().lstRD, {EventArgs.Empty})
        Assert.Equal("alt.bin", strGelesen)
        Assert.Equal({eintrag(1, "EINS"), "000000002: neu.bin"}, einträge())

        ' Ein Doppelklick in eine leere Liste bearbeitet nichts.
        starteRDEdit(Nothing, neueListe())
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmHaupt().lstRD, {EventArgs.Empty})
        Assert.Empty(einträge())
    End Sub

    ''' <summary>
    ''' Deleting needs a selection. Once the list is empty, the create button is disabled.
    ''' </summary>
    <Fact> Public Sub R9_LöschenEntferntDenGewähltenEintrag()
        starteRDEdit(Nothing, neueListe(eintrag(1), eintrag(2)))
        Assert.False(frmHaupt().mnuRessourceLöschen.Enabled)
        frmHaupt().lstRD.SelectedIndex = 0
        frmHaupt().mnuRessourceLöschen.PerformClick()
        Assert.Equal({eintrag(2)}, einträge())
        frmHaupt().lstRD.SelectedIndex = 0
        frmHaupt().cmdRessourceLöschen.PerformClick()
        Assert.Empty(einträge())
        Assert.False(frmHaupt().cmdRDDateiErstellen.Enabled)
    End Sub

    ''' <summary>
    ''' The list holds a string with a \t escape, a file relative to the list and a file with an
    ''' absolute path. For both encodings, the header must match, the escape must become a real tab,
    ''' the bytes 0, 1 and 255 must survive, and the text file must read back as "Größe". The
    ''' progress bar is back at 0 afterwards.
    ''' </summary>
    <Fact> Public Sub R10_ErstelltDieRDDateiInUTF8UndANSI_MitMeldungenBeiFehlern()
        Dim strOrdner As String = neuerOrdner()
        Dim strAbsolut As String = IO.Path.Combine(neuerOrdner(), "text.txt")
        IO.File.WriteAllText(strAbsolut, "Größe")
        IO.File.WriteAllBytes(IO.Path.Combine(strOrdner, "bild.png"), {0, 1, 255})
        Dim strListe As String = IO.Path.Combine(strOrdner, "liste.rde")
        IO.File.WriteAllLines(strListe, {"RDE01", eintrag(1, "zwölf\tTab"), "000000002: bild.png", "000000003: " & strAbsolut})
        starteRDEdit(Nothing, strListe)
        Dim strZiel As String = IO.Path.Combine(strOrdner, "aus.rd")
        For Each objKodierung As RadioButton In {frmHaupt().optUTF8, frmHaupt().optANSI}
            objKodierung.Checked = True
            erstelle(strZiel)
            Assert.Equal(If(objKodierung Is frmHaupt().optUTF8, "RDEU1", "RDEA1"), IO.File.ReadAllText(strZiel).Substring(0, 5))
            Assert.Equal("zwölf" & vbTab & "Tab", objRDDLL.RDString(strZiel, 1))
            objRDDLL.RDFile(strZiel, 2, IO.Path.Combine(strOrdner, "bild2.png"))
            Assert.Equal(New Byte() {0, 1, 255}, IO.File.ReadAllBytes(IO.Path.Combine(strOrdner, "bild2.png")))
            Assert.Equal("Größe", objRDDLL.RDString(strZiel, 3))
        Next
        Assert.Equal(0, frmHaupt().ProgressBar.Value)

        ' An empty target gives help text 91. A missing resource file gives a message box titled
        ' with text 93.
        Assert.Contains(holeText(91), ausgabe(Sub() erstelle(String.Empty)))
        frmHaupt().lstRD.Items.Add("000000004: fehlt.bin")
        Dim objÜberschrift As New Text.StringBuilder
        beantworteMeldung(DialogResult.OK, objÜberschrift)
        erstelle(strZiel)
        Assert.Equal(holeText(93), objÜberschrift.ToString())
    End Sub

    ''' <summary>
    ''' A message titled with text 86 confirms the copy. The clipboard then holds the quoted list
    ''' and its ".rd" target.
    ''' </summary>
    <Fact> Public Sub R11_KommandozeileKopieren()
        Dim strListe As String = neueListe(eintrag(1))
        starteRDEdit(Nothing, strListe)
        Dim objÜberschrift As New Text.StringBuilder
        beantworteMeldung(DialogResult.OK, objÜberschrift)
        frmHaupt().mnuKopiereKommandozeile.PerformClick()
        Assert.Equal(holeText(86), objÜberschrift.ToString())
        Assert.Equal("RDEdit.exe -i """ & strListe & """ -o """ & IO.Path.ChangeExtension(strListe, ".rd") & """", Clipboard.GetText())
    End Sub

    ''' <summary>
    ''' In UTF-8, "äb" takes three bytes (ä takes two), and "c\r\n" takes three once its escapes
    ''' become CR and LF. Together with the 100-byte file, the expected resource size is 5 + 3 + 3 +
    ''' 100 = 111. The total must equal the length of the file created. The current directory must
    ''' not have become the list's folder.
    ''' </summary>
    <Fact> Public Sub R12_StatistikGleichtDerGrößeDerRDDatei()
        Dim strListe As String = neueListe(eintrag(1, "äb"), eintrag(2, "c\r\n"), "000000003: bild.png")
        Dim strOrdner As String = IO.Path.GetDirectoryName(strListe)
        IO.File.WriteAllBytes(IO.Path.Combine(strOrdner, "bild.png"), New Byte(99) {})
        starteRDEdit(Nothing, strListe)
        erstelle(IO.Path.Combine(strOrdner, "aus.rd"))
        Dim strWerte As String = Nothing
        beimDialog(Function(objForm) TypeOf objForm Is frmStatistik,
                   Sub(objForm)
                       Dim objStatistik As frmStatistik = DirectCast(objForm, frmStatistik)
                       strWerte = objStatistik.lblAnzahlDerRessourcen.Text & "|" & objStatistik.lblGrößeDerRessourcen.Text & "|" & objStatistik.lblGrößeDesDatenstrings.Text & "|" & objStatistik.lblGesamtgröße.Text
                       objStatistik.cmdOK.PerformClick()
                   End Sub)
        Dim objMeldung As Timer = beantworteMeldung(DialogResult.OK)
        frmHaupt().mnuStatistik.PerformClick()
        objMeldung.Stop()
        Assert.NotEqual(strOrdner, Environment.CurrentDirectory)
        Assert.Equal("3|" & (5 + 3 + 3 + 100) & "|100|" & FileLen(IO.Path.Combine(strOrdner, "aus.rd")), strWerte)
    End Sub

    ''' <summary>
    ''' Each of these is rejected with text 162: an empty ID, zero, ten digits above 999999999,
    ''' letters, and the ten-character "0000000001" even though its value is 1. A rejected dialog
    ''' stays open and is cancelled, so the list stays empty; 999999999 is the largest ID accepted.
    ''' </summary>
    <Fact> Public Sub Regel_UngültigeIDsWerdenAbgewiesen()
        starteRDEdit(Nothing, neueListe())
        For Each strID As String In {"", "0", "1000000000", "12abc", "0000000001"}
            Assert.Contains(holeText(162), ausgabe(Sub() fügeStringHinzu(strID)))
        Next
        Assert.Empty(einträge())
        fügeStringHinzu("999999999")
        Assert.Equal({"999999999: ""neu"""}, einträge())
    End Sub

    ''' <summary>
    ''' Yes moves only the unbroken run that starts at the taken ID: 2 becomes 3 and 3 becomes 4,
    ''' while 5 stays because 4 was free. No takes the first free ID after that run, 4 in both
    ''' lists. Cancel changes nothing, and Tag ends at 5.0.
    ''' </summary>
    <Fact> Public Sub Regel_VergebeneID_JaVerschiebtDenLauf_NeinNimmtDieNächsteFreie_AbbrechenÄndertNichts()
        starteRDEdit(Nothing, neueListe(eintrag(1), eintrag(2), eintrag(3), eintrag(5)))
        fügeStringHinzu("2", DialogResult.Yes)
        Assert.Equal({eintrag(1), eintrag(2, "neu"), eintrag(3, "2"), eintrag(4, "3"), eintrag(5)}, einträge())

        starteRDEdit(Nothing, neueListe(eintrag(1, "b"), eintrag(2, "a")))
        fügeStringHinzu("1", DialogResult.Yes)
        Assert.Equal({eintrag(1, "neu"), eintrag(2, "b"), eintrag(3, "a")}, einträge())

        starteRDEdit(Nothing, neueListe(eintrag(1), eintrag(2), eintrag(3), eintrag(7)))
        fügeStringHinzu("2", DialogResult.No)
        Assert.Equal({eintrag(1), eintrag(2), eintrag(3), eintrag(4, "neu"), eintrag(7)}, einträge())

        starteRDEdit(Nothing, neueListe(eintrag(1), eintrag(2), eintrag(3)))
        fügeStringHinzu("2", DialogResult.No)
        Assert.Equal({eintrag(1), eintrag(2), eintrag(3), eintrag(4, "neu")}, einträge())

        fügeStringHinzu("2", DialogResult.Cancel)
        Assert.Equal({eintrag(1), eintrag(2), eintrag(3), eintrag(4, "neu")}, einträge())
        Assert.Equal(5.0, frmHaupt().Tag)
    End Sub

    ''' <summary>
    ''' The eleventh entry is still added, because the list held ten when the dialog opened. The
    ''' twelfth opens no dialog and instead shows text 5052 and the licence's full version dialog.
    ''' The timer closes any dialog that does open, so the test cannot hang. Creating is refused the
    ''' same way, and no file is written.
    ''' </summary>
    <Fact> Public Sub Regel_OhneLizenzWirdEineListeÜberZehnEinträgeWederErweitertNochErstellt()
        Dim strListe As String = neueListe(Enumerable.Range(1, 10).Select(Function(i) eintrag(i)).ToArray())
        Dim strZiel As String = IO.Path.Combine(IO.Path.GetDirectoryName(strListe), "aus.rd")
        starteRDEdit(Nothing, strListe)
        fügeStringHinzu("11")
        Assert.Equal(11, einträge().Length)

        Dim blnDialog As Boolean
        Dim objTimer As Timer = beimDialog(Function(objForm) TypeOf objForm Is frmRessourceBearbeiten, Sub(objForm)
                                                                                                          blnDialog = True
                                                                                                          objForm.Close()
                                                                                                      End Sub)
        Dim strAusgabe As String = ausgabe(Sub() frmHaupt().mnuRessourceHinzufügen.PerformClick())
        objTimer.Stop()
        Assert.False(blnDialog)
        Assert.Contains(holeText(5052), strAusgabe)
        Assert.Contains("License: full version dialog", strAusgabe)
        Assert.Contains(holeText(5052), ausgabe(Sub() erstelle(strZiel)))
        Assert.False(IO.File.Exists(strZiel))
    End Sub

    ''' <summary>
    ''' "ab" occupies positions 6 and 7 and "c" position 8, so ID 1 runs from 6 to 8 and ID 12 from
    ''' 8 to 9; 2 is the count. The file is 5 + 3 + 60 + 10 = 78 bytes, and RDDLL finds the table at
    ''' 78 - 10 - 2 * 30 = 8, right after "abc".
    ''' </summary>
    <Fact> Public Sub Regel_DieTabelleFolgtDenRessourcen()
        Dim strListe As String = neueListe(eintrag(1, "ab"), eintrag(12, "c"))
        Dim strZiel As String = IO.Path.Combine(IO.Path.GetDirectoryName(strListe), "aus.rd")
        starteRDEdit(Nothing, strListe)
        erstelle(strZiel)
        Assert.Equal("RDEU1" & "abc" & "#000000001" & "0000000006" & "0000000008" & "#000000012" & "0000000008" & "0000000009" & "0000000002", IO.File.ReadAllText(strZiel))
    End Sub

End Class
