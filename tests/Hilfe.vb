''' <summary>
''' Gemeinsame Hilfen der Tests: Pfade, Programmstarts unter Mono und xdotool für die Fenster des
''' Beispielprogramms.
''' </summary>
Friend Module Hilfe

    ''' <summary>
    ''' Der Ordner der Testausgabe; der Build legt RDEdit.exe und seine Daten hierher.
    ''' </summary>
    Friend ReadOnly strAusgabe As String = AppDomain.CurrentDomain.BaseDirectory

    Friend ReadOnly strBeispiel As String = IO.Path.GetFullPath(IO.Path.Combine(strAusgabe, "../../../001_BeispielzurVerwendungvonRDDateie/src"))

    ''' <summary>
    ''' Ein neuer leerer Ordner unter dem temporären Ordner.
    ''' </summary>
    Friend Function neuerOrdner() As String
        Dim strOrdner As String = IO.Path.Combine(IO.Path.GetTempPath(), "rdtest-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strOrdner)
        Return strOrdner
    End Function

    ''' <summary>
    ''' Startet ein Programm unter Mono, mit eigenem Einstellungsordner; die Standardfehlerausgabe
    ''' sammelt sich in objFehler.
    ''' </summary>
    Friend Function starte(ByVal strExe As String, ByVal strArgumente As String, ByVal strKonfig As String, ByVal objFehler As Text.StringBuilder) As Process
        Dim objInfo As New ProcessStartInfo("mono", """" & strExe & """ " & strArgumente)
        objInfo.UseShellExecute = False
        objInfo.RedirectStandardError = True
        objInfo.EnvironmentVariables("MONO_IOMAP") = "all"
        objInfo.EnvironmentVariables("XDG_CONFIG_HOME") = strKonfig
        Dim objProzess As Process = Process.Start(objInfo)
        AddHandler objProzess.ErrorDataReceived, Sub(s, e)
                                                     SyncLock objFehler
                                                         objFehler.AppendLine(e.Data)
                                                     End SyncLock
                                                 End Sub
        objProzess.BeginErrorReadLine()
        Return objProzess
    End Function

    ''' <summary>
    ''' Wartet bis zu 30 Sekunden auf das Ende des Prozesses; läuft er dann noch, wird er beendet.
    ''' </summary>
    Friend Function beendet(ByVal objProzess As Process) As Boolean
        Dim blnBeendet As Boolean = objProzess.WaitForExit(30000)
        If blnBeendet Then objProzess.WaitForExit() Else objProzess.Kill()
        Return blnBeendet
    End Function

    Friend Function xdotool(ByVal strArgumente As String) As String
        Dim objInfo As New ProcessStartInfo("timeout", "20 xdotool " & strArgumente)
        objInfo.UseShellExecute = False
        objInfo.RedirectStandardOutput = True
        Using objProzess As Process = Process.Start(objInfo)
            Dim strAusgabe As String = objProzess.StandardOutput.ReadToEnd()
            objProzess.WaitForExit()
            Return strAusgabe.Trim()
        End Using
    End Function

    ''' <summary>
    ''' Wartet auf das Fenster mit genau diesem Titel und liefert seine ID.
    ''' </summary>
    Friend Function warteAufFenster(ByVal strTitel As String) As String
        Return xdotool("search --sync --onlyvisible --name ""^" & strTitel & "$""").Split(CChar(vbLf))(0)
    End Function

End Module
