Imports Xunit
Imports RDEdit.LayerBR.BDO.Einstellung

''' <summary>
''' R1, R2 und R13-R20: Start, Einstellungen und Menüs von RDEdit außerhalb der Listenbearbeitung.
''' </summary>
Public Class RDEditStartTests

    <Fact> Public Sub R1_ErsterStartKopiertEinstellungenUndLädtTexteUndBilder()
        Dim strKonfig As String = neuerOrdner()
        Dim strAusgabe As String = starteRDEdit(strKonfig)
        ' The settings file appears in the configuration folder only after the first start with an
        ' empty folder from neuerOrdner.
        Assert.True(IO.File.Exists(IO.Path.Combine(strKonfig, "RDEdit/Einstellung.ini")))
        Assert.Contains(holeText(5053), strAusgabe)
        Assert.Equal(holeText(1), frmHaupt().Text)
        Assert.Equal(holeText(61), frmHaupt().mnuDatei.Text)
        Assert.NotNull(frmHaupt().mnuNeu.Image)
        Assert.Empty(einträge())
        ' Backslashes are replaced by forward slashes so that the shown path compares equal to the
        ' path built with Path.Combine, whichever separator the text box uses.
        Assert.Equal(IO.Path.Combine(Hilfe.strAusgabe, holeText(100) & "1.rd"), frmHaupt().txtRDD.Text.Replace("\", "/"))
    End Sub

    <Fact> Public Sub R2_StartMitEinerListeÖffnetSie()
        Dim strListe As String = IO.Path.Combine(neuerOrdner(), "alt.txt")
        ' The empty middle line checks loading: the expected entries hold just the two non-empty
        ' lines, in their original order.
        IO.File.WriteAllLines(strListe, {"000000001: ""eins""", "", "000000002: ""zwei"""})
        starteRDEdit(Nothing, strListe)
        Assert.Equal({"000000001: ""eins""", "000000002: ""zwei"""}, einträge())
        ' With a list given at start, the suggested output file is the list's own path with its
        ' extension changed to ".rd", e.g. alt.txt becomes alt.rd.
        Assert.Equal(IO.Path.ChangeExtension(strListe, ".rd"), frmHaupt().txtRDD.Text)
        Assert.True(frmHaupt().cmdRDDateiErstellen.Enabled)
    End Sub

    <Fact> Public Sub R13_SpracheWechseltAlleTexteUndBleibtBeimNächstenStart()
        Dim strKonfig As String = neuerOrdner()
        starteRDEdit(strKonfig)
        frmHaupt().mnuDeutsch.PerformClick()
        Assert.Equal(holeText(61, "de"), frmHaupt().mnuDatei.Text)
        Assert.Equal(holeText(51, "de"), frmHaupt().cmdRDDateiErstellen.Text)

        ' Restarting with the same configuration folder shows that the language chosen through the
        ' menu was saved there and is applied on the next start.
        starteRDEdit(strKonfig)
        Assert.Equal(holeText(68, "de"), frmHaupt().mnuRessourceHinzufügen.Text)
        Assert.True(frmHaupt().mnuDeutsch.Checked)
        ' Switching back to English brings the default-language texts (holeText without a language
        ' argument) and clears the Deutsch check mark.
        frmHaupt().mnuEnglish.PerformClick()
        Assert.Equal(holeText(68), frmHaupt().mnuRessourceHinzufügen.Text)
        Assert.False(frmHaupt().mnuDeutsch.Checked)
    End Sub

    <Fact> Public Sub R14_UpdatePrüfenUndAutomatischesUpdateBleibtBeimNächstenStart()
        Dim strKonfig As String = neuerOrdner()
        starteRDEdit(strKonfig)
        Assert.Contains("Update: check for version", ausgabe(Sub() frmHaupt().mnuJetztPrüfen.PerformClick()))
        Assert.True(frmHaupt().Visible)

        ' The current state is read first, so the test holds whichever default is set; two
        ' toggles, each checked after a restart, end at the original value.
        Dim blnVorher As Boolean = frmHaupt().mnuAutomatischesUpdate.Checked
        frmHaupt().mnuAutomatischesUpdate.PerformClick()
        starteRDEdit(strKonfig)
        Assert.Equal(Not blnVorher, frmHaupt().mnuAutomatischesUpdate.Checked)
        frmHaupt().mnuAutomatischesUpdate.PerformClick()
        starteRDEdit(strKonfig)
        Assert.Equal(blnVorher, frmHaupt().mnuAutomatischesUpdate.Checked)
    End Sub

    <Fact> Public Sub R15_HilfeInhaltIndexUndF1InDenDialogen()
        starteRDEdit(Nothing)
        Assert.Contains(holeText(80), ausgabe(Sub() frmHaupt().mnuInhalt.PerformClick()))
        Assert.Contains(holeText(81), ausgabe(Sub() frmHaupt().mnuIndex.PerformClick()))

        ' F1 is raised by calling the protected Control.OnKeyDown through reflection. The dialog
        ' is then closed so that the menu click that opened it can return.
        Dim objF1 As Action(Of Form) = Sub(objDialog)
                                           GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objDialog, {New KeyEventArgs(Keys.F1)})
                                           objDialog.Close()
                                       End Sub
        ' The handler is registered before the click, because the dialog only appears during
        ' PerformClick.
        beimDialog(Function(objForm) TypeOf objForm Is RDEdit.LayerUI.Forms.frmStatistik, objF1)
        Assert.Contains(": " & holeText(201), ausgabe(Sub() frmHaupt().mnuStatistik.PerformClick()))
        beimDialog(Function(objForm) TypeOf objForm Is RDEdit.LayerUI.Forms.frmRessourceBearbeiten, objF1)
        Assert.Contains(": " & holeText(68), ausgabe(Sub() frmHaupt().mnuRessourceHinzufügen.PerformClick()))
    End Sub

    <Fact> Public Sub R16_InfoZeigtTitelUndVersion()
        starteRDEdit(Nothing)
        frmHaupt().mnuInfo.PerformClick()
        ' This reads the default frmInfo instance from My.Forms, the one the Info menu shows.
        Dim objInfo As RDEdit.LayerUI.Forms.frmInfo = RDEdit.My.MyProject.Forms.frmInfo
        Assert.True(objInfo.Visible)
        Assert.Equal(RDEdit.My.MyProject.Application.Info.Version.ToString(), objInfo.lblVersion.Text)
        Assert.NotNull(objInfo.picSymbol.Image)
        objInfo.cmdOK.PerformClick()
        Assert.False(objInfo.Visible)
    End Sub

    <Fact> Public Sub R17_LizenzdatenUndBestellungLaufenÜberDieLizenzkomponente()
        starteRDEdit(Nothing)
        Assert.Contains("License: registration dialog", ausgabe(Sub() frmHaupt().mnuLizenzdatenÄndern.PerformClick()))
        Assert.Contains("License: full version dialog: " & holeText(5501), ausgabe(Sub() frmHaupt().mnuVollversionBestellen.PerformClick()))
        Assert.Equal(String.Empty, frmHaupt().lblLizenz.Text)
    End Sub

    <Fact> Public Sub R18_BeendenFragtNachDemSpeichern()
        starteRDEdit(Nothing, neueListe("000000001: ""eins"""))
        Dim objÜberschrift As New Text.StringBuilder
        ' Cancel keeps the program open, and the caption of the shown message is collected in
        ' objÜberschrift.
        beantworteMeldung(DialogResult.Cancel, objÜberschrift)
        frmHaupt().mnuEnde.PerformClick()
        Assert.Equal(holeText(95), objÜberschrift.ToString())
        Assert.True(frmHaupt().Visible)

        ' Ja speichert die Liste und beendet das Programm; als eigener Prozess, da es mit End endet.
        Dim strListe As String = IO.Path.Combine(neuerOrdner(), "alt.txt")
        IO.File.WriteAllLines(strListe, {"000000001: ""eins"""})
        ' The in-process instance is closed before the same exit is tested in a separate copied
        ' process.
        schließeRDEdit()
        Dim objProzess As Process = starte(kopiereRDEdit(), """" & strListe & """", neuerOrdner(), New Text.StringBuilder)
        ' Each window is found by its title before its key is sent: F8 in the main window, then
        ' Return on the save question.
        xdotool("key --window " & warteAufFenster(holeText(1)) & " F8")
        xdotool("key --window " & warteAufFenster(holeText(95)) & " Return")
        Assert.True(beendet(objProzess))
        ' After saving, the list file starts with the line "RDE01", followed by the entry
        ' unchanged.
        Assert.Equal({"RDE01", "000000001: ""eins"""}, IO.File.ReadAllLines(strListe))
    End Sub

    <Fact> Public Sub R19_KundendatenWerdenÜbernommenUndGelöscht()
        Dim strKundendaten As String = IO.Path.Combine(Hilfe.strAusgabe, "CustomerData.xml")
        ' The XML holds "&#65;" after its own unescaping, and the assertions expect this reference
        ' resolved to "A" and the file removed once its data is taken over.
        IO.File.WriteAllText(strKundendaten, "<structCustomerData><strCustomerID>42</strCustomerID><strLicenseeName>&amp;#65;BC &amp;#65;</strLicenseeName><strLicenseKey>KEY</strLicenseKey></structCustomerData>")
        starteRDEdit(Nothing)
        Assert.False(IO.File.Exists(strKundendaten))
        Assert.Equal("42", EinstellungBDO.Instance.Kundennummer)
        Assert.Equal("ABC A", EinstellungBDO.Instance.Lizenzname)
    End Sub

    <Fact> Public Sub R20_UnbehandelterFehlerGehtAnDenFehlerbericht()
        Dim strExe As String = kopiereRDEdit()
        ' This character reference has no closing semicolon. The test expects the resulting
        ' ArgumentOutOfRangeException to be reported in objFehler while the process ends by
        ' itself.
        IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetDirectoryName(strExe), "CustomerData.xml"), "<structCustomerData><strLicenseeName>&amp;#65BC</strLicenseeName></structCustomerData>")
        Dim objFehler As New Text.StringBuilder
        Dim objProzess As Process = starte(strExe, String.Empty, neuerOrdner(), objFehler)
        Assert.True(beendet(objProzess))
        Assert.Contains("Error report: System.ArgumentOutOfRangeException", objFehler.ToString())
    End Sub

End Class
