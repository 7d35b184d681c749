' Stand-in for the error report component LanreTec.ErrorReport: the report is written to standard
' error instead of being sent.
Namespace LanreTec.ErrorReport

    Public Class ErrorReport

        Public Sub init(ByVal strLanguageID As String, ByVal strReportURL As String, ByVal strMutex As String, ByVal strLicenseKey As String, ByVal strHostID As String)
        End Sub

        Public Sub showReport(ByVal e As System.Threading.ThreadExceptionEventArgs, ByVal objSettings As Object, ByVal objSettingsType As Type)
            Console.Error.WriteLine("Error report: " & e.Exception.ToString())
        End Sub

        Public Sub changeData(ByVal strLanguageID As String, ByVal strLicenseKey As String)
        End Sub

        Public Sub release()
        End Sub

    End Class

End Namespace
