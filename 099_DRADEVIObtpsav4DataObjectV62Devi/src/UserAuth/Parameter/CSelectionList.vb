' Keeps a list of CSelectionData on top of CollectionBase, casting items out of the base list and
' forwarding storage and lookup to it. Copy and Equals walk the items by index and defer to
' CSelectionData's Copy and Equals, so a copy shares no item with the original, and equality means
' the same length with pairwise-equal items in the same order.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.UserAuth.Parameter")> _
    Public Class CSelectionList
        Inherits CollectionBase

#Region "プロパティ"
        Default Public Property Item(ByVal index As Integer) As CSelectionData
            Get
                Return CType(MyBase.List(index), CSelectionData)
            End Get
            Set(ByVal Value As CSelectionData)
                MyBase.List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"

#Region "追加"
        ''' <summary>
        ''' The base list's validation rejects Nothing with ArgumentNullException; the return value
        ''' is the new item's index.
        ''' </summary>
        Public Function Add(ByVal value As CSelectionData) As Integer
            Return MyBase.List.Add(value)
        End Function
#End Region

#Region "検索"
        ''' <summary>
        ''' Lookup here, in Remove and in Contains uses Object.Equals, which CSelectionData does not
        ''' override, so only the same instance matches, not an item with equal ID and Name.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            Return MyBase.List.IndexOf(value)
        End Function
#End Region

#Region "挿入"
        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            MyBase.List.Insert(index, value)
        End Sub
#End Region

#Region "削除"
        Public Sub Remove(ByVal value As CSelectionData)
            MyBase.List.Remove(value)
        End Sub
#End Region

#Region "包含"
        Public Function Contains(ByVal value As CSelectionData) As Boolean
            Return MyBase.List.Contains(value)
        End Function
#End Region

#Region "オブジェクト複製"
        ''' <summary>オブジェクト複製</summary>
        Public Function Copy() As CSelectionList

            Copy = New CSelectionList
            With Copy

                For intCnt As Integer = 0 To Me.Count - 1
                    .Add(Me(intCnt).Copy)
                Next intCnt

            End With
        End Function
#End Region

#Region "オブジェクト比較"
        ''' <summary>オブジェクト比較</summary>
        Public Function Equals(ByVal objInfo As CSelectionList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            'リストのサイズをチェック
            If objInfo.Count <> Me.Count Then Return False

            For intCnt As Integer = 0 To Me.Count - 1
                ' Order matters: the same items in another order make the lists unequal.
                If Not objInfo(intCnt).Equals(Me(intCnt)) Then
                    Return False
                End If
            Next intCnt
            Return True
        End Function
#End Region

#End Region

    End Class
End Namespace
