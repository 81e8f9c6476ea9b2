' Holds an ordered list of CSMimeSetting objects on top of CollectionBase, with a typed indexer
' and typed add, insert, search and remove, plus a Copy and an Equals. Copy and Equals both walk
' the items by index and hand each item to CSMimeSetting's own Copy or Equals, so how deep they go
' depends on that class.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Address.Parameter")> _
    Public Class CSMimeSettingList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' Reads and writes go through the base List, so an index below 0 or at or past Count
        ''' raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSMimeSetting
            Get
                Return CType(List(index), CSMimeSetting)
            End Get
            Set(ByVal value As CSMimeSetting)
                List(index) = CType(value, CSMimeSetting)
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new item, so the first Add on an empty list
        ''' returns 0.
        ''' </summary>
        Public Function Add(ByVal value As CSMimeSetting) As Integer
            Return List.Add(CType(value, CSMimeSetting))
        End Function

        Public Function IndexOf(ByVal value As CSMimeSetting) As Integer
            Return List.IndexOf(CType(value, CSMimeSetting))
        End Function

        ''' <summary>
        ''' The index may equal Count, which appends the item at the end.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSMimeSetting)
            List.Insert(index, CType(value, CSMimeSetting))
        End Sub

        Public Sub Remove(ByVal value As CSMimeSetting)
            List.Remove(CType(value, CSMimeSetting))
        End Sub

        Public Function Contains(ByVal value As CSMimeSetting) As Boolean
            Return List.Contains(CType(value, CSMimeSetting))
        End Function


        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSMimeSettingList
            ' Each item is copied with its own Copy and added in the same order, so the new list
            ' holds whatever CSMimeSetting.Copy returns for each position.
            Dim ObjCopy As New CSMimeSettingList

            For Count As Integer = 0 To Me.Count - 1
                ObjCopy.Add(Me.Item(Count).Copy)
            Next

            Return ObjCopy
        End Function

        ''' <summary>
        '''   同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>true 
        '''          ：和比較する両方同一　
        '''          false
        '''          ：和比較する両方同一をないです</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSMimeSettingList) As Boolean
            ' Nothing never equals a list, not even an empty one.
            If objInfo Is Nothing Then
                Return False
            End If

            ' A count mismatch returns early, which also keeps the loop below from indexing past
            ' the end of the shorter list.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            ' Items are compared pairwise by position, so the same items in another order are
            ' unequal: [A, B] against [B, A] returns False at index 0.
            For Count As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(Count).Equals(Me.Item(Count)) Then
                    Return False
                End If
            Next

            Return True

        End Function

    End Class
End Namespace
