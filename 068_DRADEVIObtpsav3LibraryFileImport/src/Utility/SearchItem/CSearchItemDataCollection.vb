' Keeps an ordered list of search item definitions. Each entry pairs an item name with a flag
' saying whether an empty value is allowed, and its index is the row it fills in the table built
' by StructuredText.ToArray.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility.SearchItem.Info

Namespace Utility.SearchItem

    Friend Class CSearchItemDataCollection
        Inherits CollectionBase

#Region "プロパティ"
        Default Friend ReadOnly Property Item(ByVal intIndex As Integer) As CSearchItemInfo

            Get
                Return CType(List.Item(intIndex), CSearchItemInfo)
            End Get
        End Property

#End Region

#Region "メソッド"
        ''' <summary>
        ''' Visual Basic treats Nothing as equal to an empty string, so a name of Nothing is stored
        ''' as an empty string.
        ''' </summary>
        Friend Sub AddItemName(ByVal strItemName As String, ByVal blnNULL As Boolean)

            Dim Info As New CSearchItemInfo

            With Info
                If strItemName = "" Then
                    .ItemName = ""
                Else
                    .ItemName = strItemName
                End If
                .NULL = blnNULL
            End With

            Me.List.Add(Info)

        End Sub

        ''' <summary>
        ''' An index outside the list is ignored instead of throwing.
        ''' </summary>
        Friend Sub Remove(ByVal intIndex As Integer)
            If intIndex > Me.Count - 1 Or intIndex < 0 Then
                Return
            End If
            Me.List.RemoveAt(intIndex)
        End Sub

#End Region


    End Class


End Namespace
