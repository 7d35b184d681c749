Imports Xunit

''' <summary>
''' L1-L4: RDDLL liest die RD-Dateien, die mit den Programmen ausgeliefert werden.
''' </summary>
Public Class RDDLLTests

    Private ReadOnly strExample As String = IO.Path.Combine(strBeispiel, "Example.rd")

    ''' <summary>
    ''' ID 68 of the German RDEdit file contains "ü", which decodes correctly only when the header's
    ''' encoding is used. ID 4 is missing from Example.rd, so the result is empty.
    ''' </summary>
    <Fact> Public Sub RDString_liefertTextInDerKodierungDerDatei_undLeerFürFehlendeID()
        Assert.Equal("Example for using RD files", objRDDLL.RDString(strExample, 20))
        Assert.Equal("Ressource hinzufügen", objRDDLL.RDString(IO.Path.Combine(strAusgabe, "RDEdit-de.rd"), 68))
        Assert.Equal(String.Empty, objRDDLL.RDString(strExample, 4))
    End Sub

    ''' <summary>
    ''' The overload with a temporary file must leave no file behind. The missing ID 4 gives
    ''' Nothing.
    ''' </summary>
    <Fact> Public Sub RDPicture_liefertBild_auchÜberTemporäreDatei_undNothingFürFehlendeID()
        Dim strTemp As String = IO.Path.Combine(neuerOrdner(), "temp.tmp")
        Assert.Equal(New Size(100, 100), objRDDLL.RDPicture(strExample, 3).Size)
        Assert.Equal(New Size(32, 32), objRDDLL.RDPicture(strExample, 2, strTemp).Size)
        Assert.False(IO.File.Exists(strTemp))
        Assert.Null(objRDDLL.RDPicture(strExample, 4))
    End Sub

    ''' <summary>
    ''' Loading the written file as a 32×32 icon shows the bytes arrived unchanged.
    ''' </summary>
    <Fact> Public Sub RDFile_schreibtDieBytesDerRessource()
        Dim strZiel As String = IO.Path.Combine(neuerOrdner(), "Temp.ico")
        objRDDLL.RDFile(strExample, 1, strZiel)
        Assert.Equal(New Size(32, 32), New Icon(strZiel).Size)
    End Sub

    <Fact> Public Sub RDClipboard_legtDenTextInDieZwischenablage()
        objRDDLL.RDClipboard(strExample, 5)
        Assert.Equal(objRDDLL.RDString(strExample, 5), Clipboard.GetText())
    End Sub

End Class
