' Stand-in for the licence component LanreTec.License, which can't be had here. It is the licence
' check and always refuses: init answers with an error, the mode is Unregistered, no customer data
' pass, and its dialogs return empty customer data (nothing bought, nothing entered).
Namespace LanreTec.License

    Public Enum LicenseError
        NONE = 0
        LICENSE_INVALID = 1
        LICENSE_TIME_MANIPULATION_DETECTED = 6
        LICENSE_STEALING_DETECTED = 8
    End Enum

    Public Enum LicenseMode
        Unregistered
        Demo
        Provisional
        FULL_VERSION
        SYSTEM_SEC_EXPIRED
    End Enum

    Public Class License

        Public Structure structCustomerData
            Public strCustomerID As String
            Public strLicenseeName As String
            Public strLicenseKey As String
        End Structure

        Public Structure structAddressData
            Public strAddressLine1 As String
            Public strAddressLine2 As String
            Public strAddressLine3 As String
            Public strAddressLine4 As String
            Public strFaxNumber As String
        End Structure

        Private strSystemTime As String
        Private strInstallationTime As String

        Public Function init(ByVal strProductKey As String, ByVal strLicenseKey As String, ByVal blnFirstStart As Boolean, ByVal strLanguageID As String) As LicenseError
            Return LicenseError.LICENSE_INVALID
        End Function

        Public Function resetTimeManipulation(ByVal strProductKey As String) As LicenseError
            Return LicenseError.LICENSE_INVALID
        End Function

        Public Function getLicenseMode() As LicenseMode
            Return LicenseMode.Unregistered
        End Function

        Public Function checkCustomerData(ByVal objCustomerData As structCustomerData) As Boolean
            Return False
        End Function

        Public Function showFullVersionDialog(ByVal strTitle As String, ByVal strText As String, ByVal objAddressData As structAddressData, ByVal strOrderURL As String, ByVal strMutex As String) As structCustomerData
            Console.Error.WriteLine("License: full version dialog: " & strTitle)
            Return New structCustomerData
        End Function

        Public Function showRegistrationDialog() As structCustomerData
            Return showRegistrationDialog(New structCustomerData)
        End Function

        Public Function showRegistrationDialog(ByVal objCustomerData As structCustomerData) As structCustomerData
            Console.Error.WriteLine("License: registration dialog")
            Return New structCustomerData
        End Function

        Public Function getNumberOfDaysToExpiration() As Integer
            Return 0
        End Function

        Public Function getSystemTime() As String
            Return strSystemTime
        End Function

        Public Function getInstallationTime() As String
            Return strInstallationTime
        End Function

        Public Function setSystemTime(ByVal strTime As String) As LicenseError
            strSystemTime = strTime
            Return LicenseError.NONE
        End Function

        Public Function setInstallationTime(ByVal strTime As String) As LicenseError
            strInstallationTime = strTime
            Return LicenseError.NONE
        End Function

        Public Function getHostID() As String
            Return Environment.MachineName
        End Function

        Public Function getLicenseDLLPath() As String
            Return GetType(License).Assembly.Location
        End Function

        Public Sub changeData(ByVal strLanguageID As String, ByVal strLicenseKey As String)
        End Sub

        Public Sub release()
        End Sub

    End Class

End Namespace
