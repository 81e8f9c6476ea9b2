' Keeps an ordered list of CTray objects on top of CollectionBase. Its typed wrappers pass
' straight to the inner List, and it is serialized under the type name TrayList. Copy and Equals
' walk the list by position and hand each element to that element's own Copy or Equals.
Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' ‘Ø‚̃Rƒ‰ƒNƒVƒ‡ƒ“
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TrayList")> _
    Public Class CTrayCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        '''   New ßèqƒƒ\ƒbƒh
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The getter casts the stored object to CTray. An index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                Return CType(List(index), CTray)
            End Get
            Set(ByVal Value As CTray)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTray) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTray) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTray) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CTrayCollection
            Copy = New CTrayCollection
            For i As Integer = 0 To Me.Count - 1
                ' Each entry in the new collection comes from that tray's own Copy. A Nothing
                ' element throws here.
                Copy.Add(Me.Item(i).Copy())
            Next
        End Function

        Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Counts are checked first so that the loop can read both lists with the same index.
            ' For example, 3 trays against 2 returns False without touching any element.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Order matters: the same trays in a different order compare unequal. A Nothing
                ' element in objInfo throws when its Equals is called.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
