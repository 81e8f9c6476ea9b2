' Keeps the import items in order, and the position of each item is the row index used by the
' parsers' result arrays.
Namespace Utility.SearchItem

    Friend Class CSearchItemDataCollection
        Inherits System.Collections.CollectionBase

        Friend Sub AddItemName(ByVal strItemName As String, ByVal blnNULL As Boolean)

            Dim objData As Info.CSearchItemInfo = New Info.CSearchItemInfo

            With objData

                ' A Nothing name equals "" in Visual Basic, so it is stored as an empty string.
                If strItemName = "" Then
                    .ItemName = ""
                Else
                    .ItemName = strItemName
                End If
                .NULL = blnNULL

            End With

            List.Add(objData)

        End Sub

        Friend Sub Remove(ByVal intIndex As Integer)

            ' An index outside 0 to Count-1 is ignored without error.
            If intIndex > Me.Count - 1 Or intIndex < 0 Then

                Return

            End If

            List.RemoveAt(intIndex)

        End Sub

        Friend Default ReadOnly Property Item(ByVal intIndex As Integer) As Info.CSearchItemInfo
            Get
                Return CType(List.Item(intIndex), Info.CSearchItemInfo)
            End Get
        End Property

    End Class

End Namespace
