' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not on
' this machine: the list box helpers that RDEdit calls.
Namespace Microsoft.VisualBasic.Compatibility

    Public Module VB6

        ''' <summary>
        ''' The item's text; an empty string for an index outside the list.
        ''' </summary>
        Public Function GetItemString(ByVal objListBox As ListBox, ByVal intIndex As Integer) As String
            If intIndex < 0 Or intIndex >= objListBox.Items.Count Then Return String.Empty
            Return objListBox.GetItemText(objListBox.Items(intIndex))
        End Function

        Public Sub SetItemString(ByVal objListBox As ListBox, ByVal intIndex As Integer, ByVal strText As String)
            objListBox.Items(intIndex) = strText
        End Sub

    End Module

End Namespace
