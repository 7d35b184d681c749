' Stand-in for the update component LanreTec.Update: there is no update server here, so every
' check answers that there is no update to install.
Namespace LanreTec.Update

    Public Class Update

        Public Sub init(ByVal strLanguageID As String, ByVal strRequestURL As String, ByVal strMutex As String, ByVal strLicenseKey As String, ByVal strHostID As String)
        End Sub

        Public Function checkOnStart(ByVal blnAsk As Boolean) As DialogResult
            Console.Error.WriteLine("Update: check on start: no update server")
            Return DialogResult.No
        End Function

        Public Function checkForUpdate(ByVal strVersion As String, ByVal blnForce As Boolean, ByVal blnShowMessage As Boolean) As DialogResult
            Console.Error.WriteLine("Update: check for version " & strVersion & ": no update server")
            Return DialogResult.No
        End Function

        Public Sub changeData(ByVal strLanguageID As String, ByVal strLicenseKey As String)
        End Sub

        Public Sub schließe()
        End Sub

    End Class

End Namespace
