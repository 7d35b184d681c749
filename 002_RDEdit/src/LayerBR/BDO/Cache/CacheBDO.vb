' Holds one shared object for the whole process. It keeps the open file name, the two resource
' paths and the license, update, help and error-report objects from the imported library. It also
' hands out fixed strings for keys, server addresses, separators and file names. The single
' instance is created when the type is initialized, and the private constructor means every caller
' goes through Instance. Assigning Instance does not replace the object: it copies each settable
' property from the given one, so references already taken to Instance stay current.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "


Imports LanreTec

#End Region

Namespace LayerBR.BDO.Cache

#Region " Interface "

    ''' <summary>
    ''' Das BDO für den Cache.
    ''' </summary>
    Public Class CacheBDO

#Region " Private Konstanten "

        ''' <summary>
        ''' Die MD5-Prüfsumme der Lizenz-DLL.
        ''' </summary>
        Private Const strLIZENZ_DLL_MD5 As String = "DF448E4CBC071F3A48A70080E1A668AB"

        ''' <summary>
        ''' Der Produktschlüssel für den Client.
        ''' </summary>
        Private Const strPRODUKTSCHLÜSSEL_CLIENT As String = "YOUR_PRODUCT_KEY"

        ''' <summary>
        ''' Der Lizenzschlüssel für die Testlizenz.
        ''' </summary>
        Private Const strLIZENZSCHLÜSSEL_TESTLIZENZ As String = "YOUR_TRIAL_LICENSE_KEY"

        ''' <summary>
        ''' Der Lizenzschlüssel für den Demomodus.
        ''' </summary>
        Private Const strLIZENZSCHLÜSSEL_DEMO_MODUS As String = "YOUR_DEMO_LICENSE_KEY"

        ''' <summary>
        ''' Die Online-Bestell-URL.
        ''' </summary>
        Private Const strONLINE_BESTELL_URL As String = "http://www.vendor.example/cgi-bin/Client/Bestell.php4?" & _
                                                        "LanguageID=%LanguageID%&" & _
                                                        "ProgramID=%ProgramID%&" & _
                                                        "LicenseID=%LicenseID%&" & _
                                                        "HostID=%HostID%"

        ''' <summary>
        ''' Die Fehlerbericht-URL.
        ''' </summary>
        Private Const strFEHLERBERICHT_URL As String = "http://www.vendor.example/cgi-bin/Client/Fehlerbericht.php4"

        ''' <summary>
        ''' Die Updateanfrage-URL.
        ''' </summary>
        Private Const strUPDATEANFRAGE_URL As String = "http://www.vendor.example/cgi-bin/Client/Update.php4"

        ''' <summary>
        ''' Die Download-URL.
        ''' </summary>
        Private Const strDOWNLOAD_URL As String = "http://www.vendor.example/cgi-bin/Client/Download.php4"

#End Region

#Region " Konstanten "

        ''' <summary>
        ''' Returned unchanged by MUTEX; no code in this class creates or opens a mutex itself.
        ''' </summary>
        Private Const strMUTEX As String = "LanreTecRDEdit"
        ''' <summary>
        ''' Each of these single-character separators is exposed one-to-one by the read-only
        ''' property of the same name without the str prefix, so code joining or splitting strings
        ''' with them depends on these exact characters.
        ''' </summary>
        Private Const strLEERZEICHEN As String = " "
        Private Const strDOPPELPUNKT As String = ":"
        Private Const strKOMMA As String = ","
        Private Const strPUNKT As String = "."
        Private Const strMINUS As String = "-"
        Private Const strBACKSLASH As String = "\"
        Private Const strSENKRECHTE_LINIE As String = "|"
        Private Const strRUNDE_KLAMMER_AUF As String = "("
        Private Const strRUNDE_KLAMMER_ZU As String = ")"
        Private Const strNULL As String = "0"
        Private Const strNUMMERNZEICHEN As String = "#"
        Private Const strPLATZHALTER_VIELE As String = "*"

        ''' <summary>
        ''' VB string literals do not process escapes, so these are two-character sequences of a
        ''' backslash and a letter, not the control characters themselves.
        ''' </summary>
        Private Const strESCAPE_WAGENRÜCKLAUFZEICHEN As String = "\r"
        Private Const strESCAPE_ZEILENVORSCHUBZEICHEN As String = "\n"
        Private Const strESCAPE_TABULATOR As String = "\t"

        Private Const strEMAIL_MAILTO As String = "mailto:"
        Private Const strEMAIL_SUBJECT As String = "?Subject="

        ''' <summary>
        ''' The language variant ends in a minus so a suffix can sit between it and the extension:
        ''' RDEdit- plus a language suffix plus .rd.
        ''' </summary>
        Private Const strDATEINAME_RESOURCEDATEI As String = "RDEdit"
        Private Const strDATEINAME_RESOURCEDATEI_SPRACHE As String = "RDEdit-"
        Private Const strDATEIERWEITERUNG_RESOURCEDATEI As String = ".rd"
        ''' <summary>
        ''' Differs from the resource extension .rd only by the trailing e, so a test that looks for
        ''' .rd at the start of an extension also matches this one.
        ''' </summary>
        Private Const strDATEIERWEITERUNG_RDEDIT_DATEI As String = ".rde"

        ''' <summary>
        ''' A bare file name with no folder; the help file extension next to it is likewise only an
        ''' extension.
        ''' </summary>
        Private Const strDATEI_UPDATE_ANWENDUNG As String = "Update.exe"
        Private Const strDATEIERWEITERUNG_HILFEDATEI As String = ".hep"

        ''' <summary>
        ''' Joined with strDATEIERWEITERUNG_EINSTELLUNG this gives Einstellung.ini.
        ''' </summary>
        Private Const strDATEINAME_EINSTELLUNG As String = "Einstellung"
        Private Const strDATEIERWEITERUNG_EINSTELLUNG As String = ".ini"

#End Region

#Region " Membervariablen "

        ''' <summary>
        ''' Starts as Nothing and only changes through Dateiname or the Instance setter.
        ''' </summary>
        Private strDateiname As String
        ''' <summary>
        ''' The four helper objects are created together with the single instance. Their getters
        ''' therefore return a ready object unless a setter has assigned something else, including
        ''' Nothing.
        ''' </summary>
        Private objLizenz As New LanreTec.License.License
        Private objUpdate As New LanreTec.Update.Update
        Private objHepHilfe As New LanreTec.HepHelp.HepHelp
        Private objFehlerbericht As New LanreTec.ErrorReport.ErrorReport

        ' Die Pfade
        Private strPfadRessourceDatei As String
        ''' <summary>
        ''' Both paths start as Nothing, and only their setters or the Instance setter fill them, so
        ''' readers must expect Nothing before setup has run.
        ''' </summary>
        Private strPfadRessourceDateiSprache As String

#End Region

#Region " Konstruktor "

        ''' <summary>
        ''' Initialized once when the type is initialized; the Instance getter returns this same
        ''' object on every call.
        ''' </summary>
        Private Shared objInstance As New CacheBDO

        ''' <summary>
        ''' Private so no code outside the class can build a second instance; the shared field above
        ''' is the only caller.
        ''' </summary>
        Private Sub New()
            ' Leer
        End Sub

        Public Shared Property Instance() As CacheBDO
            Get
                Return objInstance
            End Get
            Set(ByVal objCacheBDO As CacheBDO)
                ' The setter keeps objInstance and copies all seven settable properties from the
                ' argument one by one. A Nothing argument throws a NullReferenceException on this
                ' first read, before any property has changed.
                objInstance.Dateiname = objCacheBDO.Dateiname
                objInstance.Lizenz = objCacheBDO.Lizenz
                objInstance.Update = objCacheBDO.Update
                objInstance.HepHilfe = objCacheBDO.HepHilfe
                objInstance.Fehlerbericht = objCacheBDO.Fehlerbericht
                objInstance.PfadRessourceDatei = objCacheBDO.PfadRessourceDatei
                ' A property added to the class must also be added to this list, or assigning
                ' Instance leaves it at its old value.
                objInstance.PfadRessourceDateiSprache = objCacheBDO.PfadRessourceDateiSprache
            End Set
        End Property

#End Region

#Region " Eigenschaften "

        ''' <summary>
        ''' Der Dateiname.
        ''' </summary>
        Public Property Dateiname() As String
            Get
                Return strDateiname
            End Get
            Set(ByVal value As String)
                ' No check is made: Nothing or an empty string is stored as given.
                strDateiname = value
            End Set
        End Property

        ''' <summary>
        ''' Das Lizenzobjekt.
        ''' </summary>
        Public Property Lizenz() As LanreTec.License.License
            Get
                Return objLizenz
            End Get
            Set(ByVal value As LanreTec.License.License)
                ' Replaces the object created with the instance; assigning Nothing makes later
                ' reads of Lizenz return Nothing.
                objLizenz = value
            End Set
        End Property

        ''' <summary>
        ''' Das Hilfedateiobjekt der Anwendung.
        ''' </summary>
        Public Property HepHilfe() As LanreTec.HepHelp.HepHelp
            Get
                Return objHepHilfe
            End Get
            Set(ByVal value As LanreTec.HepHelp.HepHelp)
                objHepHilfe = value
            End Set
        End Property

        ''' <summary>
        ''' Das Objekt für den Fehlerbericht.
        ''' </summary>
        Public Property Fehlerbericht() As LanreTec.ErrorReport.ErrorReport
            Get
                Return objFehlerbericht
            End Get
            Set(ByVal value As LanreTec.ErrorReport.ErrorReport)
                objFehlerbericht = value
            End Set
        End Property

        ''' <summary>
        ''' Das Updateobjekt.
        ''' </summary>
        Public Property Update() As LanreTec.Update.Update
            Get
                Return objUpdate
            End Get
            Set(ByVal value As LanreTec.Update.Update)
                objUpdate = value
            End Set
        End Property

        ''' <summary>
        ''' Der Pfad zu den Ressourcen.
        ''' </summary>
        Public Property PfadRessourceDatei() As String
            Get
                Return strPfadRessourceDatei
            End Get
            Set(ByVal value As String)
                ' Stored as given, with no check that the path exists or ends in a separator.
                strPfadRessourceDatei = value
            End Set
        End Property

        ''' <summary>
        ''' Der Pfad zu den Sprachressourcen.
        ''' </summary>
        Public Property PfadRessourceDateiSprache() As String
            Get
                Return strPfadRessourceDateiSprache
            End Get
            Set(ByVal value As String)
                strPfadRessourceDateiSprache = value
            End Set
        End Property

#End Region

#Region " Konstanteneigenschaften "

        ''' <summary>
        ''' These read-only properties are instance members, so they are reached as
        ''' CacheBDO.Instance followed by the name. Apart from Adressdaten, each returns its private
        ''' constant unchanged.
        ''' </summary>
        Public ReadOnly Property LIZENZ_DLL_MD5() As String
            Get
                Return strLIZENZ_DLL_MD5
            End Get
        End Property

        Public ReadOnly Property PRODUKTSCHLÜSSEL_CLIENT() As String
            Get
                Return strPRODUKTSCHLÜSSEL_CLIENT
            End Get
        End Property

        Public ReadOnly Property LIZENZSCHLÜSSEL_TESTLIZENZ() As String
            Get
                Return strLIZENZSCHLÜSSEL_TESTLIZENZ
            End Get
        End Property

        Public ReadOnly Property LIZENZSCHLÜSSEL_DEMO_MODUS() As String
            Get
                Return strLIZENZSCHLÜSSEL_DEMO_MODUS
            End Get
        End Property

        ''' <summary>
        ''' Returned with its four percent-wrapped tokens LanguageID, ProgramID, LicenseID and
        ''' HostID still in place; nothing here replaces them.
        ''' </summary>
        Public ReadOnly Property ONLINE_BESTELL_URL() As String
            Get
                Return strONLINE_BESTELL_URL
            End Get
        End Property

        Public ReadOnly Property FEHLERBERICHT_URL() As String
            Get
                Return strFEHLERBERICHT_URL
            End Get
        End Property

        Public ReadOnly Property UPDATEANFRAGE_URL() As String
            Get
                Return strUPDATEANFRAGE_URL
            End Get
        End Property

        Public ReadOnly Property DOWNLOAD_URL() As String
            Get
                Return strDOWNLOAD_URL
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other read-only properties, this one builds its result on every call. It
        ''' fills a local address value with four address lines and a fax number and returns it, and
        ''' nothing is cached between calls.
        ''' </summary>
        Public ReadOnly Property Adressdaten() As LanreTec.License.License.structAddressData
            Get
                Dim objAdressdaten As LanreTec.License.License.structAddressData

                objAdressdaten.strAddressLine1 = "Erika Musterfrau"
                objAdressdaten.strAddressLine2 = "Musterweg 1"
                objAdressdaten.strAddressLine3 = "12345 Musterstadt"
                objAdressdaten.strAddressLine4 = "Deutschland"
                objAdressdaten.strFaxNumber = "+49 00 0000000"

                Return objAdressdaten
            End Get
        End Property

        ''' <summary>
        ''' Only the name string; opening or creating the mutex is left to the caller.
        ''' </summary>
        Public ReadOnly Property MUTEX() As String
            Get
                Return strMUTEX
            End Get
        End Property

        Public ReadOnly Property LEERZEICHEN() As String
            Get
                Return strLEERZEICHEN
            End Get
        End Property

        Public ReadOnly Property DOPPELPUNKT() As String
            Get
                Return strDOPPELPUNKT
            End Get
        End Property

        Public ReadOnly Property KOMMA() As String
            Get
                Return strKOMMA
            End Get
        End Property

        Public ReadOnly Property PUNKT() As String
            Get
                Return strPUNKT
            End Get
        End Property

        Public ReadOnly Property MINUS() As String
            Get
                Return strMINUS
            End Get
        End Property

        Public ReadOnly Property BACKSLASH() As String
            Get
                Return strBACKSLASH
            End Get
        End Property

        Public ReadOnly Property SENKRECHTE_LINIE() As String
            Get
                Return strSENKRECHTE_LINIE
            End Get
        End Property

        Public ReadOnly Property RUNDE_KLAMMER_AUF() As String
            Get
                Return strRUNDE_KLAMMER_AUF
            End Get
        End Property

        Public ReadOnly Property RUNDE_KLAMMER_ZU() As String
            Get
                Return strRUNDE_KLAMMER_ZU
            End Get
        End Property

        ''' <summary>
        ''' Returns the text 0, a one-character string, not the Nothing keyword despite the property
        ''' name.
        ''' </summary>
        Public ReadOnly Property NULL() As String
            Get
                Return strNULL
            End Get
        End Property

        Public ReadOnly Property NUMMERNZEICHEN() As String
            Get
                Return strNUMMERNZEICHEN
            End Get
        End Property

        Public ReadOnly Property PLATZHALTER_VIELE() As String
            Get
                Return strPLATZHALTER_VIELE
            End Get
        End Property

        ''' <summary>
        ''' Callers get the literal backslash-r pair, so it can be searched for or written as
        ''' escaped text; it does not break a line.
        ''' </summary>
        Public ReadOnly Property ESCAPE_WAGENRÜCKLAUFZEICHEN() As String
            Get
                Return strESCAPE_WAGENRÜCKLAUFZEICHEN
            End Get
        End Property

        Public ReadOnly Property ESCAPE_ZEILENVORSCHUBZEICHEN() As String
            Get
                Return strESCAPE_ZEILENVORSCHUBZEICHEN
            End Get
        End Property

        Public ReadOnly Property ESCAPE_TABULATOR() As String
            Get
                Return strESCAPE_TABULATOR
            End Get
        End Property

        ''' <summary>
        ''' EMAIL_SUBJECT already begins with the question mark that separates the query from the
        ''' address, so concatenating mailto:, an address, EMAIL_SUBJECT and a subject in that order
        ''' yields one link string.
        ''' </summary>
        Public ReadOnly Property EMAIL_MAILTO() As String
            Get
                Return strEMAIL_MAILTO
            End Get
        End Property

        Public ReadOnly Property EMAIL_SUBJECT() As String
            Get
                Return strEMAIL_SUBJECT
            End Get
        End Property

        ''' <summary>
        ''' Joined with DATEIERWEITERUNG_RESOURCEDATEI this gives RDEdit.rd.
        ''' </summary>
        Public ReadOnly Property DATEINAME_RESOURCEDATEI() As String
            Get
                Return strDATEINAME_RESOURCEDATEI
            End Get
        End Property

        Public ReadOnly Property DATEINAME_RESOURCEDATEI_SPRACHE() As String
            Get
                Return strDATEINAME_RESOURCEDATEI_SPRACHE
            End Get
        End Property

        Public ReadOnly Property DATEIERWEITERUNG_RESOURCEDATEI() As String
            Get
                Return strDATEIERWEITERUNG_RESOURCEDATEI
            End Get
        End Property

        Public ReadOnly Property DATEIERWEITERUNG_RDEDIT_DATEI() As String
            Get
                Return strDATEIERWEITERUNG_RDEDIT_DATEI
            End Get
        End Property

        ''' <summary>
        ''' Only the file name; the folder it is looked for in is not part of this value.
        ''' </summary>
        Public ReadOnly Property DATEI_UPDATE_ANWENDUNG() As String
            Get
                Return strDATEI_UPDATE_ANWENDUNG
            End Get
        End Property

        Public ReadOnly Property DATEIERWEITERUNG_HILFEDATEI() As String
            Get
                Return strDATEIERWEITERUNG_HILFEDATEI
            End Get
        End Property

        Public ReadOnly Property DATEINAME_EINSTELLUNG() As String
            Get
                Return strDATEINAME_EINSTELLUNG
            End Get
        End Property

        Public ReadOnly Property DATEIERWEITERUNG_EINSTELLUNG() As String
            Get
                Return strDATEIERWEITERUNG_EINSTELLUNG
            End Get
        End Property

#End Region

    End Class

#End Region

End Namespace
