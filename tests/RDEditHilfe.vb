Imports RDEdit.LayerUI.Forms

''' <summary>
''' Startet RDEdit im Testprozess wie das Anwendungsframework: neue Formulare, eigene Kommandozeile
''' und ein eigener Einstellungsordner. Modale Dialoge beantwortet ein Zeitgeber.
''' </summary>
Friend Module RDEditHilfe

    Friend ReadOnly objRDDLL As New RDDLL

    Friend Function frmHaupt() As frmHaupt
        Return RDEdit.My.MyProject.Forms.frmHaupt
    End Function

    Friend Function holeText(ByVal lngID As Long, Optional ByVal strSprache As String = "en") As String
        Return objRDDLL.RDString(IO.Path.Combine(strAusgabe, "RDEdit-" & strSprache & ".rd"), lngID)
    End Function

    ''' <summary>
    ''' Zeigt frmHaupt neu mit diesen Argumenten; ohne Einstellungsordner ist es ein erster Start in
    ''' einem neuen Ordner. Liefert, was die Hilfe und die Stand-ins dabei ausgeben.
    ''' </summary>
    Friend Function starteRDEdit(ByVal strKonfig As String, ByVal ParamArray strArgumente() As String) As String
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", If(strKonfig, neuerOrdner()))
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(RDEdit.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)(strArgumente), Nothing)
        schließeRDEdit()
        RDEdit.My.MyProject.Forms.frmRessourceBearbeiten = Nothing
        RDEdit.My.MyProject.Forms.frmStatistik = Nothing
        RDEdit.My.MyProject.Forms.frmInfo = Nothing
        Return ausgabe(Sub() frmHaupt().Show())
    End Function

    ''' <summary>
    ''' Verwirft frmHaupt ohne FormClosing, das mit End auch den Testprozess beenden würde.
    ''' </summary>
    Friend Sub schließeRDEdit()
        frmHaupt().Hide()
        RDEdit.My.MyProject.Forms.frmHaupt = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Führt die Aktion aus und liefert, was dabei auf die Standardfehlerausgabe geht.
    ''' </summary>
    Friend Function ausgabe(ByVal objAktion As Action) As String
        Dim objAlt As IO.TextWriter = Console.Error
        Dim objNeu As New IO.StringWriter
        Console.SetError(objNeu)
        Try
            objAktion()
            Application.DoEvents()
        Finally
            Console.SetError(objAlt)
        End Try
        Return objNeu.ToString()
    End Function

    ''' <summary>
    ''' Ruft die Aktion mit dem nächsten modalen Dialog auf, für den die Prüfung gilt, sobald er offen
    ''' ist. Der Zeitgeber kommt zurück, damit ein Test ihn anhalten kann, wenn kein Dialog kommt.
    ''' </summary>
    Friend Function beimDialog(ByVal objPrüfung As Func(Of Form, Boolean), ByVal objAktion As Action(Of Form)) As Timer
        Dim objTimer As New Timer
        objTimer.Interval = 100
        AddHandler objTimer.Tick, Sub()
                                      For Each objForm As Form In Application.OpenForms
                                          If objForm.Modal AndAlso objPrüfung(objForm) Then
                                              objTimer.Stop()
                                              objAktion(objForm)
                                              Exit For
                                          End If
                                      Next
                                  End Sub
        objTimer.Start()
        Return objTimer
    End Function

    ''' <summary>
    ''' Beantwortet die nächste Meldung; ihre Überschrift kommt in objÜberschrift.
    ''' </summary>
    Friend Function beantworteMeldung(ByVal objAntwort As DialogResult, Optional ByVal objÜberschrift As Text.StringBuilder = Nothing) As Timer
        Return beimDialog(Function(objForm) objForm.GetType().Name = "MessageBoxForm",
                          Sub(objForm)
                              If objÜberschrift IsNot Nothing Then objÜberschrift.Append(objForm.Text)
                              objForm.DialogResult = objAntwort
                          End Sub)
    End Function

    ''' <summary>
    ''' Wählt im nächsten Dateidialog die Datei, wie ein Anwender sie eintippt.
    ''' </summary>
    Friend Sub wähleDatei(ByVal strDatei As String)
        beimDialog(Function(objForm) objForm.GetType().Name = "DialogForm",
                   Sub(objForm)
                       objForm.Controls.OfType(Of ComboBox)().First(Function(objFeld) objFeld.Text = String.Empty).Text = strDatei
                       objForm.Controls.OfType(Of Button)().First(Function(objKnopf) objKnopf.Text = "Open" Or objKnopf.Text = "Save").PerformClick()
                   End Sub)
    End Sub

    ''' <summary>
    ''' Füllt den nächsten Ressourcendialog mit der Aktion und bestätigt ihn mit OK; bleibt er offen,
    ''' wird er abgebrochen.
    ''' </summary>
    Friend Sub imRessourcendialog(ByVal objAktion As Action(Of frmRessourceBearbeiten))
        beimDialog(Function(objForm) TypeOf objForm Is frmRessourceBearbeiten,
                   Sub(objForm)
                       Dim objDialog As frmRessourceBearbeiten = DirectCast(objForm, frmRessourceBearbeiten)
                       objAktion(objDialog)
                       objDialog.cmdOK.PerformClick()
                       If objDialog.Visible Then objDialog.cmdAbbrechen.PerformClick()
                   End Sub)
    End Sub

    ''' <summary>
    ''' Schreibt eine Ressourcenliste im Format RDE01 in einen neuen Ordner.
    ''' </summary>
    Friend Function neueListe(ByVal ParamArray strEinträge() As String) As String
        Dim strListe As String = IO.Path.Combine(neuerOrdner(), "liste.rde")
        IO.File.WriteAllLines(strListe, {"RDE01"}.Concat(strEinträge))
        Return strListe
    End Function

    Friend Function einträge() As String()
        Return frmHaupt().lstRD.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>
    ''' Eine Kopie des Programmordners von RDEdit, für Starts als eigener Prozess.
    ''' </summary>
    Friend Function kopiereRDEdit() As String
        Dim strOrdner As String = neuerOrdner()
        For Each strDatei As String In IO.Directory.GetFiles(IO.Path.Combine(strAusgabe, "../../../002_RDEdit/src/bin/Debug"))
            IO.File.Copy(strDatei, IO.Path.Combine(strOrdner, IO.Path.GetFileName(strDatei)))
        Next
        Return IO.Path.Combine(strOrdner, "RDEdit.exe")
    End Function

End Module
