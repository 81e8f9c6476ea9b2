' Typed list of CConsumable built on CollectionBase, whose inner List does the storing while these
' members only fix the element type. Copy and Equals walk the items by index, in order.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Comsumable

Namespace AdminInfo
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CConsumable
            Get
                ' An index outside 0 to Count - 1 makes the underlying list throw
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CConsumable)
            End Get
            Set(ByVal value As CConsumable)
                List(index) = CType(value, CConsumable)
            End Set
        End Property

        Public Function Add(ByVal value As CConsumable) As Integer
            Return List.Add(CType(value, CConsumable))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match items through the inner list's Object-typed equality,
        ''' not through the element-wise Equals defined below.
        ''' </summary>
        Public Function IndexOf(ByVal value As CConsumable) As Integer
            Return List.IndexOf(CType(value, CConsumable))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
            List.Insert(index, CType(value, CConsumable))
        End Sub

        Public Sub Remove(ByVal value As CConsumable)
            List.Remove(CType(value, CConsumable))
        End Sub

        Public Function Contains(ByVal value As CConsumable) As Boolean
            Return List.Contains(CType(value, CConsumable))
        End Function

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumableList
            Dim ObjCopy As New CConsumableList

            ' The loop variable named Count hides the Count property inside the loop, so the bound
            ' has to be written Me.Count. Each item is duplicated by its own Copy, and an empty
            ' list gives an empty copy.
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
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            ' Returns False for Nothing or for a different count, then compares position by
            ' position, calling Equals on the argument's item. For example, [A, B] against [B, A]
            ' is False, and two empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For Count As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(Count).Equals(Me.Item(Count)) Then
                    Return False
                End If
            Next

            Return True

        End Function


    End Class

End Namespace
