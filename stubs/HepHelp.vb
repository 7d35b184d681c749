' Stand-in for the help viewer LanreTec.HepHelp: instead of opening a help window, it writes the
' help file's name and the topic to standard error. The program shows its error messages as help
' topics, so a run shows them there.
Namespace LanreTec.HepHelp

    Public Class HepHelp

        Private strHelpFile As String

        Public Sub init(ByVal strHelpFile As String, ByVal strLanguageID As String)
            Me.strHelpFile = strHelpFile
        End Sub

        Public Sub showHelp(ByVal blnShow As Boolean, ByVal strTopic As String)
            Console.Error.WriteLine("Help " & strHelpFile & ": " & strTopic)
        End Sub

        Public Sub release()
        End Sub

    End Class

End Namespace
