Imports Xunit

''' <summary>
''' E1-E4: das Beispielprogramm, gestartet wie vom Anwender, bedient mit xdotool.
''' </summary>
Public Class ExampleTests
    Implements IDisposable

    Private ReadOnly objProzess As Process
    Private ReadOnly strFenster As String
    Private ReadOnly objGröße As Size

    ''' <summary>
    ''' Starts the example program under Mono with a fresh settings folder, then waits for its main
    ''' window by exact title. The window size is taken from the third output line of
    ''' getwindowgeometry, split after the colon at "x". For example, "Geometry: 1108x300" gives
    ''' Size(1108, 300).
    ''' </summary>
    Public Sub New()
        objProzess = starte(IO.Path.Combine(strBeispiel, "bin/Debug/App.exe"), String.Empty, neuerOrdner(), New Text.StringBuilder)
        strFenster = warteAufFenster("Example for using RD files")
        Dim strGeometrie() As String = xdotool("getwindowgeometry " & strFenster).Split(CChar(vbLf))(2).Split(":"c)(1).Trim().Split("x"c)
        objGröße = New Size(CInt(strGeometrie(0)), CInt(strGeometrie(1)))
    End Sub

    ''' <summary>
    ''' E4 ends the program itself, so the process is killed only when a test left it running.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not objProzess.HasExited Then objProzess.Kill()
    End Sub

    ''' <summary>
    ''' Klickt auf einen Punkt des Formulars, angegeben in den Koordinaten des Designers (554 breit).
    ''' </summary>
    Private Sub klicke(ByVal intX As Integer, ByVal intY As Integer)
        ' Only x is scaled from the designer width; y is used as given. With a window 1108 wide,
        ' klicke(432, 112) moves to 432 * 1108 \ 554 = 864. Multiplying before the integer
        ' division keeps the result exact.
        xdotool("mousemove --window " & strFenster & " " & intX * objGröße.Width \ 554 & " " & intY & " click 1")
    End Sub

    ''' <summary>
    ''' Das Bild des Formulars, wie es auf dem Bildschirm steht.
    ''' </summary>
    Private Function bild() As Bitmap
        ' The window position comes from the second output line. For "Position: 10,20 (screen:
        ' 0)", the text after the first colon is "10,20 (screen"; cutting at "(" and splitting at
        ' "," gives 10 and 20.
        Dim strPosition() As String = xdotool("getwindowgeometry " & strFenster).Split(CChar(vbLf))(1).Split(":"c)(1).Split("("c)(0).Trim().Split(","c)
        Dim objBild As New Bitmap(objGröße.Width, objGröße.Height)
        ' The pause gives the window half a second to draw the effect of the last action before
        ' the screen is copied.
        Threading.Thread.Sleep(500)
        Using objGrafik As Graphics = Graphics.FromImage(objBild)
            ' This copies whatever is on screen in the window's rectangle, so anything lying over
            ' the window ends up in the picture.
            objGrafik.CopyFromScreen(CInt(strPosition(0)), CInt(strPosition(1)), 0, 0, objGröße)
        End Using
        Return objBild
    End Function

    ''' <summary>
    ''' Die Pixel des Hilfetexts (rtfText) als Text, zum Vergleich.
    ''' </summary>
    Private Function hilfetext(ByVal objBild As Bitmap) As String
        ' Samples every second pixel of rows 148 to 200 and of columns 30 to 500, with the columns
        ' scaled like klicke. A red value below 128 becomes "#" and anything else ".". Two
        ' captures of the same text therefore give equal strings, and different texts almost
        ' surely do not.
        Dim objText As New Text.StringBuilder
        For y As Integer = 148 To 200 Step 2
            For x As Integer = 30 * objGröße.Width \ 554 To 500 * objGröße.Width \ 554 Step 2
                objText.Append(If(objBild.GetPixel(x, y).R < 128, "#", "."))
            Next
        Next
        Return objText.ToString()
    End Function

    ''' <summary>
    ''' The image is taken before the menu checks. The two white pixels lie at the same designer
    ''' points that E3 and E4 click. At least one dark pixel shows that help text was drawn.
    ''' </summary>
    <Fact> Public Sub E1_StartZeigtEnglischeTexteBilderUndHilfetext()
        Dim objBild As Bitmap = bild()
        For Each strText As String In {"Languages", "English", "German", "Exit"}
            Assert.NotEqual(String.Empty, warteAufFenster(strText))
        Next
        Assert.Equal(Color.White.ToArgb(), objBild.GetPixel(432 * objGröße.Width \ 554, 112).ToArgb())
        Assert.Equal(Color.White.ToArgb(), objBild.GetPixel(322 * objGröße.Width \ 554, 70).ToArgb())
        Assert.Contains("#", hilfetext(objBild))
    End Sub

    ''' <summary>
    ''' The language items are searched as windows by their titles and clicked 5,8 inside them.
    ''' Switching to German must change the help text pixels, and switching back must give exactly
    ''' the English pattern again.
    ''' </summary>
    <Fact> Public Sub E2_DeutschUndEnglishWechselnAlleTexte()
        Dim strEnglisch As String = hilfetext(bild())
        xdotool("mousemove --window " & warteAufFenster("German") & " 5 8 click 1")
        Assert.NotEqual(String.Empty, warteAufFenster("Beispiel zur Verwendung von RD-Dateien"))
        For Each strText As String In {"Sprachen", "Deutsch", "Englisch", "Beenden"}
            Assert.NotEqual(String.Empty, warteAufFenster(strText))
        Next
        Assert.NotEqual(strEnglisch, hilfetext(bild()))

        xdotool("mousemove --window " & warteAufFenster("Englisch") & " 5 8 click 1")
        Assert.NotEqual(String.Empty, warteAufFenster("Example for using RD files"))
        Assert.Equal(strEnglisch, hilfetext(bild()))
    End Sub

    ' xclip liest die Zwischenablage des anderen Prozesses; Mono gäbe hier die eigene zurück.
    <Fact> Public Sub E3_KlickAufDieZwischenablageLegtText5Dorthin()
        ' Clicks the point that E1 finds white, then waits a second so the program has set the
        ' clipboard before xclip reads it.
        klicke(432, 112)
        Threading.Thread.Sleep(1000)
        Dim objInfo As New ProcessStartInfo("xclip", "-o -selection clipboard")
        objInfo.UseShellExecute = False
        objInfo.RedirectStandardOutput = True
        objInfo.StandardOutputEncoding = Text.Encoding.UTF8
        Using objXclip As Process = Process.Start(objInfo)
            ' Resource 5 read straight from Example.rd is the expected text. UTF-8 decoding of
            ' xclip's output lets non-ASCII characters compare equal.
            Assert.Equal(objRDDLL.RDString(IO.Path.Combine(strBeispiel, "Example.rd"), 5), objXclip.StandardOutput.ReadToEnd())
        End Using
    End Sub

    ''' <summary>
    ''' WaitForExit returns False if the process still runs after ten seconds; Dispose then kills
    ''' it.
    ''' </summary>
    <Fact> Public Sub E4_KlickAufAusgangBeendetDasProgramm()
        klicke(322, 70)
        Assert.True(objProzess.WaitForExit(10000))
    End Sub

End Class
