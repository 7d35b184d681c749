''' <summary>
''' Liest die Ressourcen einer RD-Datei, wie frmHaupt.erstelleRD in RDEdit sie schreibt: der Kopf
''' "RDEU1" (UTF-8) oder "RDEA1" (ANSI), ab Position 6 die Ressourcen, danach je Ressource eine
''' Zeile aus "#", 9 Stellen ID, 10 Stellen Beginn und 10 Stellen Ende, zuletzt 10 Stellen Anzahl.
''' Positionen zählen ab 1; das Ende ist der Beginn der nächsten Ressource.
''' </summary>
Public Class RDDLL

    Private Const intLÄNGE_KOPF As Integer = 5
    Private Const intLÄNGE_ZEILE As Integer = 30
    Private Const intLÄNGE_ANZAHL As Integer = 10

    ''' <summary>
    ''' Liefert die Bytes der Ressource und die Kodierung der Datei; Nothing, wenn die Datei die ID
    ''' nicht enthält.
    ''' </summary>
    Private Function leseRessource(ByVal strDatei As String, ByVal lngID As Long, ByRef objKodierung As System.Text.Encoding) As Byte()
        Dim bytRD() As Byte = IO.File.ReadAllBytes(strDatei)
        Dim intAnzahl As Integer = CInt(System.Text.Encoding.ASCII.GetString(bytRD, bytRD.Length - intLÄNGE_ANZAHL, intLÄNGE_ANZAHL))
        Dim intTabelle As Integer = bytRD.Length - intLÄNGE_ANZAHL - intAnzahl * intLÄNGE_ZEILE

        If System.Text.Encoding.ASCII.GetString(bytRD, 0, intLÄNGE_KOPF) = "RDEU1" Then
            objKodierung = System.Text.Encoding.UTF8
        Else
            objKodierung = System.Text.Encoding.Default
        End If

        For i As Integer = 0 To intAnzahl - 1
            Dim strZeile As String = System.Text.Encoding.ASCII.GetString(bytRD, intTabelle + i * intLÄNGE_ZEILE, intLÄNGE_ZEILE)
            If Val(strZeile.Substring(1, 9)) = lngID Then
                Dim intBeginn As Integer = CInt(strZeile.Substring(10, 10))
                Dim bytRessource(CInt(strZeile.Substring(20, 10)) - intBeginn - 1) As Byte
                Array.Copy(bytRD, intBeginn - 1, bytRessource, 0, bytRessource.Length)
                Return bytRessource
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Die Ressource als Text in der Kodierung der Datei; leer, wenn die ID fehlt.
    ''' </summary>
    Public Function RDString(ByVal strDatei As String, ByVal lngID As Long) As String
        Dim objKodierung As System.Text.Encoding = Nothing
        Dim bytRessource() As Byte = leseRessource(strDatei, lngID, objKodierung)
        If bytRessource Is Nothing Then Return String.Empty
        Return objKodierung.GetString(bytRessource)
    End Function

    ''' <summary>
    ''' Die Ressource als Bild; Nothing, wenn die ID fehlt.
    ''' </summary>
    Public Function RDPicture(ByVal strDatei As String, ByVal lngID As Long) As Image
        Dim bytRessource() As Byte = leseRessource(strDatei, lngID, Nothing)
        If bytRessource Is Nothing Then Return Nothing
        Return Image.FromStream(New IO.MemoryStream(bytRessource))
    End Function

    ''' <summary>
    ''' Die Ressource als Bild über die angegebene temporäre Datei, die danach gelöscht wird.
    ''' </summary>
    Public Function RDPicture(ByVal strDatei As String, ByVal lngID As Long, ByVal strTempDatei As String) As Image
        Dim objBild As Image = Nothing
        RDFile(strDatei, lngID, strTempDatei)
        If IO.File.Exists(strTempDatei) Then
            objBild = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(strTempDatei)))
            IO.File.Delete(strTempDatei)
        End If
        Return objBild
    End Function

    ''' <summary>
    ''' Schreibt die Bytes der Ressource in die Zieldatei; fehlt die ID, wird nichts geschrieben.
    ''' </summary>
    Public Sub RDFile(ByVal strDatei As String, ByVal lngID As Long, ByVal strZielDatei As String)
        Dim bytRessource() As Byte = leseRessource(strDatei, lngID, Nothing)
        If Not bytRessource Is Nothing Then IO.File.WriteAllBytes(strZielDatei, bytRessource)
    End Sub

    ''' <summary>
    ''' Legt den Text der Ressource in die Zwischenablage.
    ''' </summary>
    Public Sub RDClipboard(ByVal strDatei As String, ByVal lngID As Long)
        Dim strText As String = RDString(strDatei, lngID)
        If strText <> String.Empty Then Clipboard.SetText(strText)
    End Sub

End Class
