' Ordered collection of CBoxInfo entries built on CollectionBase, with typed indexer, add, insert
' and lookup. Copy clones each entry, and Equals is order-sensitive.
Namespace Box
    <Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.Box")> Public Class CRelayBoxList
        Inherits CollectionBase

#Region " Constructor "
        'これが無いとシリアライズできない
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "IList Add,Remove,IndexOf,Insert,[]"
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List.Item(index) = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the index the entry was stored at, which is the Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' Matches by reference, not by CBoxInfo.Equals, because CBoxInfo does not override
        ''' Equals(Object). The same holds for Remove and Contains.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region " CopyFrom "
        ''' <summary>
        ''' Entries are cloned one by one in order, so changing an entry in the copy leaves this
        ''' list's entry alone.
        ''' </summary>
        Public Function Copy() As CRelayBoxList
            Dim objInfo As New CRelayBoxList
            For index As Integer = 0 To Count - 1
                objInfo.Add(Item(index).Copy)
            Next
            Return objInfo
        End Function
#End Region

#Region " EqualsList "
        ''' <summary>
        ''' A Nothing argument or a different Count returns False before any entry is compared.
        ''' Otherwise entries pair up by index, so [A, B] against [B, A] is False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For iCnt As Integer = 0 To Count - 1
                If Not objInfo.Item(iCnt).Equals(Item(iCnt)) Then
                    Return False
                End If
            Next iCnt

            Return True
        End Function
#End Region

    End Class
End Namespace
