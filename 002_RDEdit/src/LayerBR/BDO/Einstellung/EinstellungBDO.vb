' Holds the program's stored settings as one shared object: customer number, license name and key,
' two times kept as text, the default language and whether updates are looked for automatically.
' The only instance is created when the type is initialized, and the private constructor blocks
' any other. The class is Serializable, and formatter-based deserialization creates objects
' without running a constructor. Assigning such an object to Instance copies its seven values into
' the existing instance, so references to Instance stay valid.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "


#End Region

Namespace LayerBR.BDO.Einstellung

#Region " Interface "

    ''' <summary>
    ''' Das BDO der Einstellungen.
    ''' </summary>
    <System.Serializable()> Public NotInheritable Class EinstellungBDO

#Region " Membervariablen "

        ''' <summary>
        ''' All strings start as Nothing and the Boolean as False until a setter or the Instance
        ''' setter assigns them.
        ''' </summary>
        Private strKundennummer As String
        Private strLizenzname As String
        Private strLizenzschlüssel As String
        ''' <summary>
        ''' Both times are kept as plain strings; this class neither parses them nor checks their
        ''' format.
        ''' </summary>
        Private strSystemzeit As String
        Private strInstallationszeit As String
        Private strStandardSprache As String
        Private blnAutomatischesUpdate As Boolean

#End Region

        ''' <summary>
        ''' Created once at type initialization; Instance always returns this object.
        ''' </summary>
        Private Shared objInstance As New EinstellungBDO

        Private Sub New()
        End Sub

        Public Shared Property Instance() As EinstellungBDO
            Get
                Return objInstance
            End Get
            Set(ByVal objEinstellungBDO As EinstellungBDO)
                ' Each of the seven values is copied in turn. A Nothing argument fails on this
                ' first read with a NullReferenceException before anything changes. A property
                ' added later must be listed here too, or it is lost when settings are assigned.
                objInstance.Kundennummer = objEinstellungBDO.Kundennummer
                objInstance.Lizenzname = objEinstellungBDO.Lizenzname
                objInstance.Lizenzschlüssel = objEinstellungBDO.Lizenzschlüssel
                objInstance.Systemzeit = objEinstellungBDO.Systemzeit
                objInstance.Installationszeit = objEinstellungBDO.Installationszeit
                objInstance.StandardSprache = objEinstellungBDO.StandardSprache
                objInstance.AutomatischesUpdate = objEinstellungBDO.AutomatischesUpdate
            End Set
        End Property

#Region " Eigenschaften "

        ''' <summary>
        ''' Die Kundennummer.
        ''' </summary>
        Public Property Kundennummer() As String
            Get
                Return strKundennummer
            End Get
            Set(ByVal value As String)
                strKundennummer = value
            End Set
        End Property

        ''' <summary>
        ''' Der Lizenzname.
        ''' </summary>
        Public Property Lizenzname() As String
            Get
                Return strLizenzname
            End Get
            Set(ByVal value As String)
                strLizenzname = value
            End Set
        End Property

        ''' <summary>
        ''' Der Lizenzschlüssel.
        ''' </summary>
        Public Property Lizenzschlüssel() As String
            Get
                Return strLizenzschlüssel
            End Get
            Set(ByVal value As String)
                strLizenzschlüssel = value
            End Set
        End Property

        ''' <summary>
        ''' Systemzeit.
        ''' </summary>
        Public Property Systemzeit() As String
            Get
                Return strSystemzeit
            End Get
            Set(ByVal value As String)
                strSystemzeit = value
            End Set
        End Property

        ''' <summary>
        ''' Die Installationszeit.
        ''' </summary>
        Public Property Installationszeit() As String
            Get
                Return strInstallationszeit
            End Get
            Set(ByVal value As String)
                strInstallationszeit = value
            End Set
        End Property

        ''' <summary>
        ''' Die Standardsprache.
        ''' </summary>
        Public Property StandardSprache() As String
            Get
                Return strStandardSprache
            End Get
            Set(ByVal value As String)
                strStandardSprache = value
            End Set
        End Property

        ''' <summary>
        ''' Legt fest, ob automatisch nach Updates gesucht werden soll.
        ''' </summary>
        Public Property AutomatischesUpdate() As Boolean
            Get
                Return blnAutomatischesUpdate
            End Get
            Set(ByVal value As Boolean)
                ' Stored only here; this class does not start or schedule any update check based
                ' on the flag.
                blnAutomatischesUpdate = value
            End Set
        End Property

#End Region

    End Class

#End Region

End Namespace
