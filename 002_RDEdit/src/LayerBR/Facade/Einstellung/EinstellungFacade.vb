Imports RDEdit.LayerBR.BDO.Cache
Imports RDEdit.LayerBR.BDO.Einstellung
Imports RDEdit.LayerDA.DAO.Einstellung
Namespace LayerBR.Facade.Einstellung
    ''' <summary>
    ''' Die EinstellungFacade-Klasse enthält sämtliche Businesslogiken, die für das Holen, Speichern sowie Auslesen von Einstellungsdaten benötigt werden
    ''' </summary>
    Public Class EinstellungFacade
        'Facade-Objekte
        Private objCacheBDO As CacheBDO
        Private objEinstellungDAO As EinstellungDAO
        Private objEinstellungBDO As EinstellungBDO
        'RDDLL-Objekt
        Private objRDDLL As RDDLL
        'LanreTec-DLL-Objekt
        Private objStringOperations As LanreTec.IOOperations.stringOperations

        ''' <summary>
        ''' Der Konstruktor
        ''' <list type="bullet">
        ''' <item>erzeugt die fachlichen Objekte der EinstellungFacade-Klasse</item>
        ''' <item>erzeugt die notwendigen DLL-Objekte</item>
        ''' </list>
        ''' </summary>
        Public Sub New()
            'Erzeuge Facade-Objekte
            objCacheBDO = CacheBDO.Instance
            objEinstellungDAO = New EinstellungDAO
            objEinstellungBDO = EinstellungBDO.Instance
            'Erzeuge globale RDEdit-Objekte
            objRDDLL = New RDDLL
            objStringOperations = New LanreTec.IOOperations.stringOperations
        End Sub

        'Block Systemeinstellungen
        ''' <summary>
        ''' Holt die Systemeinstellungen vom Persistence-Layer und speichert diese in das Einstellungs-Business-Objekt
        ''' </summary>
        ''' <returns>
        ''' <c>True</c>, wenn die Einstellungen gelesen werden konnten; <c>False</c>, wenn ein Fehler aufgetreten ist
        ''' </returns>
        ''' <remarks>
        ''' Wird ein Fehler abgefangen, kann die Datei entweder nicht vorhanden sein, ein ungültiges Format oder einfach keine Leseberechtigung haben.
        ''' Ansonsten wird die von der serialisierten Klasse übernommen.
        ''' </remarks>
        Public Function holeEinstellung() As Boolean
            Try
                ' The setter copies the deserialised values into the shared instance, so every
                ' object that cached it sees them. On any exception the previous values stay.
                EinstellungBDO.Instance = objEinstellungDAO.leseEinstellung()
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Setzt die angepassten Systemeinstellungen
        ''' </summary>
        ''' <remarks>
        ''' Schreibt die Systemeinstellungen in die Einstellungsdatei
        ''' </remarks>
        Public Sub setzeEinstellung()
            ' Write errors are not caught and reach the caller.
            objEinstellungDAO.schreibeEinstellung()
        End Sub
        'Block Systemeinstellungen ENDE


        Public Function erstelleRelativenPfad(ByVal strAbVerzeichnis As String, ByVal strZuPfad As String) As String
            Try
                Return objEinstellungDAO.erstelleRelativenPfad(strAbVerzeichnis, strZuPfad)
            Catch ex As Exception
                ' Any failure returns strZuPfad as it was passed.
                Return strZuPfad
            End Try
        End Function

        'Block LicenseDLL
        ''' <summary>
        ''' Die Methode initialisiert die licenseDLL. Wird die Kundennummer, beziehungsweise Lizenzname unterdrückt gefunden, wird ein Dialog angeboten.
        ''' </summary>
        Public Function initialisiereLicenseDLL(ByVal blnErsterStart As Boolean, ByVal blnVerlagsstart As Boolean) As Boolean
            Dim lngLicenseError As LanreTec.License.LicenseError
            Dim lngLicenseMode As LanreTec.License.LicenseMode

            ' On a first start, or with a stored licensee name, the component is initialised with
            ' True and a copied demo (LICENSE_STEALING_DETECTED) is accepted. Otherwise it is
            ' initialised with False and only NONE passes. A Nothing licensee name counts as empty
            ' here, as in any VB string comparison with String.Empty.
            If blnErsterStart Or Not objEinstellungBDO.Lizenzname = String.Empty Then
                lngLicenseError = objCacheBDO.Lizenz.init(objCacheBDO.PRODUKTSCHLÜSSEL_CLIENT, objEinstellungBDO.Lizenzschlüssel, True, objEinstellungBDO.StandardSprache)
                'Wenn bei einem check des Dates 6(LICENSE_TIME_MANIPULATION_DETECTED) zurück kommt, soll das Datum zurückgesetzt werden, und dann nochmals eine Prüfung auf die License vorgenommen werden
                If lngLicenseError = LanreTec.License.LicenseError.LICENSE_TIME_MANIPULATION_DETECTED Then
                    lngLicenseError = objCacheBDO.Lizenz.resetTimeManipulation(objCacheBDO.PRODUKTSCHLÜSSEL_CLIENT)
                    ' This second init overwrites the result of resetTimeManipulation, so only the
                    ' second init decides whether the error handling below runs.
                    lngLicenseError = objCacheBDO.Lizenz.init(objCacheBDO.PRODUKTSCHLÜSSEL_CLIENT, objEinstellungBDO.Lizenzschlüssel, True, objEinstellungBDO.StandardSprache)
                End If
                'Wenn licenseError gleich 0 ist, dann ist alles ok. Wenn sie gleich 8 ist, dann wurde die demo kopiert (und tut so als wäre es die erste installation)
                'Wenn aber irgendeine andere Fehlermeldung zurückkommt, soll die Fehlerbehandlung angeworfen werden
                If Not (lngLicenseError = LanreTec.License.LicenseError.NONE) And Not (lngLicenseError = LanreTec.License.LicenseError.LICENSE_STEALING_DETECTED) Then
                    ' The error path ends here with True. The license mode is not read and the
                    ' stored times are not updated. This function never returns False.
                    behandleLizenzfehler()
                    Return True
                End If
                ' These times are saved now and written back to the component by
                ' schließeLicenseDLL at exit.
                objEinstellungBDO.Systemzeit = objCacheBDO.Lizenz.getSystemTime()
                objEinstellungBDO.Installationszeit = objCacheBDO.Lizenz.getInstallationTime()
                'Setze Systemzeit, Installationszeit etc neu
                setzeEinstellung()
            Else
                lngLicenseError = objCacheBDO.Lizenz.init(objCacheBDO.PRODUKTSCHLÜSSEL_CLIENT, objEinstellungBDO.Lizenzschlüssel, False, objEinstellungBDO.StandardSprache)
                If Not lngLicenseError = LanreTec.License.LicenseError.NONE Then
                    behandleLizenzfehler()
                    Return True
                End If
            End If

            'LicenseMode auslesen
            lngLicenseMode = objCacheBDO.Lizenz.getLicenseMode()
            holeLizenzinfo()
            ' holeLizenzinfo can replace the license data through behandleLizenzfehler. The
            ' follow-up below runs only if the mode read before that call is unchanged and is not
            ' FULL_VERSION.
            If objCacheBDO.Lizenz.getLicenseMode() = lngLicenseMode And Not lngLicenseMode = LanreTec.License.LicenseMode.FULL_VERSION Then
                If lngLicenseMode = LanreTec.License.LicenseMode.SYSTEM_SEC_EXPIRED Then
                    öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5052))
                End If
                ' The full-version dialog is offered on every later start in a non-full mode, but
                ' on a first start only when expired. With blnVerlagsstart it is never shown.
                If Not blnErsterStart Or lngLicenseMode = LanreTec.License.LicenseMode.SYSTEM_SEC_EXPIRED Then
                    If blnVerlagsstart Then
                    Else
                        ändereLizenzdaten(objCacheBDO.Lizenz.showFullVersionDialog(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5501), objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5502), objCacheBDO.Adressdaten, objCacheBDO.ONLINE_BESTELL_URL, objCacheBDO.MUTEX), objEinstellungBDO.StandardSprache)
                    End If
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Die Methode prüft die Datei, in der die licenceDll enthalten ist. Dabei wird der MD5-Hash berechnet und mit dem Hash aus der Cache-Klasse verglichen.
        ''' Stimmt der Hash überein, ist alles korrekt, andernfalls wurde der Code geändert - Dies dürfte schließlich nicht sein.
        ''' </summary>
        Public Function prüfeLizenzDLL() As Boolean
            Dim arrHashCodeOfFile As Byte()
            Dim strHashCodeOfFile As String
            'berechnet den Wert, stimmt er überein, ist alles korrekt
            arrHashCodeOfFile = objEinstellungDAO.berechneMD5VonDatei(objCacheBDO.Lizenz.getLicenseDLLPath())
            strHashCodeOfFile = objStringOperations.getHexStringFromByteArray(arrHashCodeOfFile)
            ' The hex text must equal LIZENZ_DLL_MD5 exactly as getHexStringFromByteArray formats
            ' it. Errors from reading the file are not caught here.
            Return (objCacheBDO.LIZENZ_DLL_MD5 = strHashCodeOfFile)

        End Function

        ''' <summary>
        ''' Wenn die Kundennummer / Lizenzname nicht gefunden wird, informiert diese Methode den Anwender, und fordert ihn dazu auf, original Daten einzutragen
        ''' </summary>
        Public Sub behandleLizenzfehler()
            Dim objKundendaten As LanreTec.License.License.structCustomerData
            'Objekt neu Reseten
            objKundendaten = New LanreTec.License.License.structCustomerData
            'Daten kopieren
            objKundendaten.strCustomerID = objEinstellungBDO.Kundennummer
            objKundendaten.strLicenseeName = objEinstellungBDO.Lizenzname
            ' ändereLizenzdaten skips data with an empty key, so LIZENZSCHLÜSSEL_DEMO_MODUS must
            ' not be empty for the stored customer ID and licensee name to be saved and the status
            ' refreshed.
            objKundendaten.strLicenseKey = objCacheBDO.LIZENZSCHLÜSSEL_DEMO_MODUS
            ändereLizenzdaten(objKundendaten, objEinstellungBDO.StandardSprache)
            'Fehler-Hilfe öffnen
            öffneHilfe(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5053))
            objCacheBDO.Lizenz.showFullVersionDialog(objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5501), objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5502), objCacheBDO.Adressdaten, objCacheBDO.ONLINE_BESTELL_URL, objCacheBDO.MUTEX)
        End Sub

        ''' <summary>
        ''' Befragt die licenseDLL über Status und Lizenz
        ''' </summary>
        Public Sub holeLizenzinfo()
            Dim strStatustexteinfügung As String = String.Empty
            Dim objKundendaten As LanreTec.License.License.structCustomerData
            ' Any other mode matches no case: the label is cleared and the order menu keeps its
            ' current visibility.
            Select Case objCacheBDO.Lizenz.getLicenseMode()
                Case LanreTec.License.LicenseMode.FULL_VERSION
                    objKundendaten.strCustomerID = objEinstellungBDO.Kundennummer
                    objKundendaten.strLicenseeName = objEinstellungBDO.Lizenzname
                    objKundendaten.strLicenseKey = objEinstellungBDO.Lizenzschlüssel
                    If objCacheBDO.Lizenz.checkCustomerData(objKundendaten) Then
                        ' The status text is resource 5011, a space and the licensee name.
                        strStatustexteinfügung = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5011) & objCacheBDO.LEERZEICHEN & objEinstellungBDO.Lizenzname
                    Else
                        ' Label and menu are left as they are here. The nested ändereLizenzdaten
                        ' call refreshes them through holeLizenzinfo when it applies the data.
                        behandleLizenzfehler()
                        Exit Sub
                    End If
                    ' The order menu is hidden only after the customer data have passed
                    ' checkCustomerData.
                    frmHaupt.mnuVollversionBestellen.Visible = False
                Case LanreTec.License.LicenseMode.DEMO
                    ' The & concatenation converts the day count to text.
                    strStatustexteinfügung = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5015) & objCacheBDO.LEERZEICHEN & objCacheBDO.Lizenz.getNumberOfDaysToExpiration()
                    frmHaupt.mnuVollversionBestellen.Visible = True
                Case LanreTec.License.LicenseMode.SYSTEM_SEC_EXPIRED
                    strStatustexteinfügung = objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5016) & objCacheBDO.DOPPELPUNKT & objCacheBDO.LEERZEICHEN & objRDDLL.RDString(objCacheBDO.PfadRessourceDateiSprache, 5017)
                    frmHaupt.mnuVollversionBestellen.Visible = True
            End Select
            ' A Label treats & as a mnemonic prefix, so it is doubled. The name "A & B" becomes "A
            ' && B" and is displayed unchanged instead of losing the ampersand.
            frmHaupt.lblLizenz.Text = strStatustexteinfügung.Replace("&", "&&")
        End Sub

        ''' <summary>
        ''' An empty or Nothing key means no change at all. The order matters: the key is stored
        ''' before ändereSprache hands it to the components, and holeLizenzinfo runs last so the
        ''' label shows the new data.
        ''' </summary>
        Public Sub ändereLizenzdaten(ByVal objKundendaten As LanreTec.License.License.structCustomerData, ByVal strSpracheID As String)
            If Not objKundendaten.strLicenseKey = String.Empty Then
                objEinstellungBDO.Kundennummer = objKundendaten.strCustomerID
                objEinstellungBDO.Lizenzname = objKundendaten.strLicenseeName
                objEinstellungBDO.Lizenzschlüssel = objKundendaten.strLicenseKey
                setzeEinstellung()
                ändereSprache(strSpracheID)
                holeLizenzinfo()
            End If
        End Sub

        ''' <summary>
        ''' Es wurde die Sprache geändert und deshalb muss nun die Sprache in allen DLLs ausgetauscht werden
        ''' </summary>
        ''' <param name="strSpracheID">Die neu eingestellte Sprache</param>
        Public Sub ändereSprache(ByVal strSpracheID As String)
            ' Resource and help files share the base name DATEINAME_RESOURCEDATEI_SPRACHE plus the
            ' language ID in the application folder and differ only in their extension.
            objCacheBDO.PfadRessourceDateiSprache = My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objCacheBDO.DATEINAME_RESOURCEDATEI_SPRACHE & strSpracheID & objCacheBDO.DATEIERWEITERUNG_RESOURCEDATEI
            objCacheBDO.HepHilfe.init(My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objCacheBDO.DATEINAME_RESOURCEDATEI_SPRACHE & strSpracheID & objCacheBDO.DATEIERWEITERUNG_HILFEDATEI, strSpracheID)
            ' The error report, license and update components all get the current key together
            ' with the new language.
            objCacheBDO.Fehlerbericht.changeData(strSpracheID, objEinstellungBDO.Lizenzschlüssel)
            objCacheBDO.Lizenz.changeData(strSpracheID, objEinstellungBDO.Lizenzschlüssel)
            objCacheBDO.Update.changeData(strSpracheID, objEinstellungBDO.Lizenzschlüssel)
        End Sub

        Public Sub schließeLicenseDLL()
            Dim lngLicenseErrorSystemzeit As LanreTec.License.LicenseError
            Dim lngLicenseErrorInstallationszeit As LanreTec.License.LicenseError
            ' The times are written back only outside SYSTEM_SEC_EXPIRED. A failure of either
            ' write triggers the error handling, which still uses the component.
            If Not objCacheBDO.Lizenz.getLicenseMode() = LanreTec.License.LicenseMode.SYSTEM_SEC_EXPIRED Then
                lngLicenseErrorSystemzeit = objCacheBDO.Lizenz.setSystemTime(objEinstellungBDO.Systemzeit)
                lngLicenseErrorInstallationszeit = objCacheBDO.Lizenz.setInstallationTime(objEinstellungBDO.Installationszeit)
                If Not (lngLicenseErrorSystemzeit = LanreTec.License.LicenseError.NONE) Or Not (lngLicenseErrorInstallationszeit = LanreTec.License.LicenseError.NONE) Then
                    behandleLizenzfehler()
                End If
            End If
            ' The component is released last on every path, after any error handling.
            objCacheBDO.Lizenz.release()
        End Sub
        'Block LicenseDLL ENDE


        'Block UpdateDLL
        ''' <summary>
        ''' initialisiert die Updatedll
        ''' </summary>
        Public Sub initialisiereUpdateDLL()
            ' The host ID is taken from the license component.
            objCacheBDO.Update.init(objEinstellungBDO.StandardSprache, objCacheBDO.UPDATEANFRAGE_URL, objCacheBDO.MUTEX, objEinstellungBDO.Lizenzschlüssel, objCacheBDO.Lizenz.getHostID)
        End Sub

        Public Function beimStartPrüfen() As Boolean
            ' Only DialogResult.Yes gives True. Every other result gives False.
            If objCacheBDO.Update.checkOnStart(True) = DialogResult.Yes Then
                Return True
            End If
            Return False
        End Function

        Public Function aufUpdatesPrüfen(ByVal blnErzwingen As Boolean) As Boolean
            If objCacheBDO.Update.checkForUpdate(My.Application.Info.Version.Major & objCacheBDO.PUNKT & My.Application.Info.Version.Minor & objCacheBDO.PUNKT & My.Application.Info.Version.Build, blnErzwingen, blnErzwingen) = DialogResult.Yes Then
                Return True
            End If
            Return False
        End Function

        Public Sub starteUpdate()
            'Der Updater wird im Hintergrund gestartet (--> Der Start funktioniert bei gesetzter Option "blnBevorDateiAnfordern = true" nicht, da die Datei gleichzeitig angefordert wird
            ' und dies nicht geht!)
            Dim strPfadUpdateProgramm As String = My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objCacheBDO.DATEI_UPDATE_ANWENDUNG

            ' The arguments are separated by spaces in the order language, download URL, mutex,
            ' key, host ID, so a value containing a space would split into extra arguments. Start
            ' returns without waiting for the updater.
            System.Diagnostics.Process.Start(strPfadUpdateProgramm, objEinstellungBDO.StandardSprache & objCacheBDO.LEERZEICHEN & objCacheBDO.DOWNLOAD_URL & objCacheBDO.LEERZEICHEN & objCacheBDO.MUTEX & objCacheBDO.LEERZEICHEN & objEinstellungBDO.Lizenzschlüssel & objCacheBDO.LEERZEICHEN & objCacheBDO.Lizenz.getHostID)
        End Sub

        Public Sub schließeUpdateDLL()
            objCacheBDO.Update.schließe()
        End Sub
        'Block UpdateDLL END


        'Block HepHelpDLL
        ''' <summary>
        ''' initialisiert die HepHelpdll
        ''' </summary>
        Public Sub initialisiereHepHelpDLL()
            objCacheBDO.HepHilfe.init(My.Application.Info.DirectoryPath & objCacheBDO.BACKSLASH & objCacheBDO.DATEINAME_RESOURCEDATEI_SPRACHE & objEinstellungBDO.StandardSprache & objCacheBDO.DATEIERWEITERUNG_HILFEDATEI, objEinstellungBDO.StandardSprache)
        End Sub

        Public Sub öffneHilfe(ByVal strThema As String)
            objCacheBDO.HepHilfe.showHelp(True, strThema)
        End Sub

        Public Sub schließeHepHelpDLL()
            objCacheBDO.HepHilfe.release()
        End Sub
        'Block HepHelpDLL ENDE


        'Block ErrorReportDLL
        ''' <summary>
        ''' initialisiert die ErrorReportdll
        ''' </summary>
        Public Sub initialisiereErrorReportDLL()
            objCacheBDO.Fehlerbericht.init(objEinstellungBDO.StandardSprache, objCacheBDO.FEHLERBERICHT_URL, objCacheBDO.MUTEX, objEinstellungBDO.Lizenzschlüssel, objCacheBDO.Lizenz.getHostID)
        End Sub

        Public Sub schließeErrorReportDLL()
            objCacheBDO.Fehlerbericht.release()
        End Sub
        'Block ErrorReportDLL ENDE

    End Class
End Namespace
