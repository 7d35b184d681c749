' Stand-in for LanreTec.IOOperations: a small working replacement for the file operations that
' RDEdit calls.
Namespace LanreTec.IOOperations

    Public Enum IOFormatter
        BINARY_FORMATTER
    End Enum

    Public Class IOOperations

        ''' <summary>
        ''' BINARY_FORMATTER, the only formatter that RDEdit names, is the one that readData and
        ''' writeData use.
        ''' </summary>
        Public Sub init(ByVal objFormatter As IOFormatter)
        End Sub

        ''' <summary>
        ''' Reads back an object that writeData wrote to the file.
        ''' </summary>
        Public Function readData(ByVal strPath As String, ByVal lngPosition As Long, ByVal lngLength As Long, ByVal objType As Type) As Object
            Using objStream As New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read)
                Return New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(objStream)
            End Using
        End Function

        Public Sub writeData(ByVal strPath As String, ByVal objData As Object)
            Using objStream As New IO.FileStream(strPath, IO.FileMode.Create, IO.FileAccess.Write)
                Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(objStream, objData)
            End Using
        End Sub

        Public Function calculateMD5HashOfFile(ByVal strPath As String) As Byte()
            Using objMD5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create(), objStream As IO.Stream = IO.File.OpenRead(strPath)
                Return objMD5.ComputeHash(objStream)
            End Using
        End Function

        ''' <summary>
        ''' The path of strToPath relative to the folder of the file strFromFile. A backslash counts
        ''' as a separator, as in the paths that RDEdit builds.
        ''' </summary>
        Public Function createRelativePath(ByVal strFromFile As String, ByVal strToPath As String) As String
            Dim objFrom As New Uri(IO.Path.GetFullPath(strFromFile.Replace("\"c, IO.Path.DirectorySeparatorChar)))
            Dim objTo As New Uri(IO.Path.GetFullPath(strToPath.Replace("\"c, IO.Path.DirectorySeparatorChar)))
            Return Uri.UnescapeDataString(objFrom.MakeRelativeUri(objTo).ToString()).Replace("/"c, IO.Path.DirectorySeparatorChar)
        End Function

    End Class

    Public Class stringOperations

        ''' <summary>
        ''' The bytes as uppercase hexadecimal digits, two a byte.
        ''' </summary>
        Public Function getHexStringFromByteArray(ByVal arrBytes As Byte()) As String
            Return BitConverter.ToString(arrBytes).Replace("-", String.Empty)
        End Function

    End Class

End Namespace
