' Stores the settings object as a binary file in the user's application-data folder, and passes
' MD5 hashing and relative-path building through to the same IOOperations helper. Writing saves
' the current state of the shared EinstellungBDO instance, while reading returns a new object of
' that type to the caller.
Imports RDEdit.LayerBR.BDO.Cache
Imports RDEdit.LayerBR.BDO.Einstellung
Namespace LayerDA.DAO.Einstellung
    Public Class EinstellungDAO
        Private objIOOperations As LanreTec.IOOperations.IOOperations   'Klasse mit IOOperations-Operationen
        Private objCacheBDO As CacheBDO
        Private objEinstellungBDO As EinstellungBDO

        Public Sub New()
            objIOOperations = New LanreTec.IOOperations.IOOperations   'Klasse mit IOOperations-Operationen
            objCacheBDO = CacheBDO.Instance
            objEinstellungBDO = EinstellungBDO.Instance
            ' The formatter is set once here, so every later read and write uses the binary format
            ' and stays compatible.
            objIOOperations.init(LanreTec.IOOperations.IOFormatter.BINARY_FORMATTER)
        End Sub

        'Block Systemeinstellungen
        Private Function holePfadZurDB() As String
            ' Built on every call, so reading and writing always resolve to the same file under
            ' ApplicationData\RDEdit.
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & "RDEdit" & "\" & objCacheBDO.DATEINAME_EINSTELLUNG & objCacheBDO.DATEIERWEITERUNG_EINSTELLUNG
        End Function

        ''' <summary>
        ''' Liest die Einstellungen aus der Einstellungsdatei
        ''' </summary>
        Public Function leseEinstellung() As EinstellungBDO
            Return CType(objIOOperations.readData(holePfadZurDB(), 0, 0, objEinstellungBDO.GetType), EinstellungBDO)
        End Function

        ''' <summary>
        ''' Schreibt die Einstellungen in die Einstellungsdatei
        ''' </summary>
        Public Sub schreibeEinstellung()
            ' Writes the shared instance, so callers must set its properties before calling this.
            objIOOperations.writeData(holePfadZurDB(), objEinstellungBDO)
        End Sub
        'Block Systemeinstellungen ENDE

        Public Function berechneMD5VonDatei(ByVal strPfad As String) As Byte()
            Return objIOOperations.calculateMD5HashOfFile(strPfad)
        End Function

        Public Function erstelleRelativenPfad(ByVal strAbVerzeichnis As String, ByVal strZuPfad As String) As String
            Return objIOOperations.createRelativePath(strAbVerzeichnis, strZuPfad)
        End Function

    End Class
End Namespace
