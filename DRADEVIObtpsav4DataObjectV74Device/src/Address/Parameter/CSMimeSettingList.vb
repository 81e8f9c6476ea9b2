' Typed collection of CSMimeSetting items built on CollectionBase, with a deep Copy and an ordered
' element-by-element Equals. All typed members forward to the base List, so CollectionBase's own
' rules apply. Nothing cannot be added or inserted (ArgumentNullException), Insert accepts indexes
' 0 through Count, and Remove of an item not in the list raises ArgumentException.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' SMime設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CSMimeSettingList
        Inherits CollectionBase

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Default Property Item(ByVal index As Integer) As CSMimeSetting
            Get
                ' The CType cast lets the indexer return the element type. An index outside 0 to
                ' Count-1 raises ArgumentOutOfRangeException from the base list.
                Return CType(Me.List(index), CSMimeSetting)
            End Get
            Set(ByVal value As CSMimeSetting)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSMimeSetting) As Integer

            Return Me.List.Add(value)

        End Function

        ''' <summary>
        ''' インデックス取得処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSMimeSetting) As Integer

            ' IndexOf, Contains and Remove find items through the element's Equals(Object). A
            ' typed Equals overload on the element does not replace that method, so it is not used
            ' for these searches.
            Return Me.List.IndexOf(value)

        End Function

        ''' <summary>
        ''' 挿入処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSMimeSetting)

            Me.List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' 削除処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSMimeSetting)

            Me.List.Remove(value)

        End Sub

        ''' <summary>
        ''' 存在チェック処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSMimeSetting) As Boolean

            Return Me.List.Contains(value)

        End Function

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSMimeSettingList

            Dim objInfo As New CSMimeSettingList
            Dim index As Integer

            For index = 0 To Me.Count - 1
                ' Each element is duplicated through its own Copy, so the new list shares no items
                ' with this one. An empty list gives an empty copy.
                objInfo.Add(Me.Item(index).Copy)
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSMimeSettingList) As Boolean
            ' A Nothing argument or a different count returns False without touching any element.
            ' With equal counts, items are compared position by position, so the same settings in
            ' another order are unequal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim index As Integer

            For index = 0 To Me.Count - 1
                If objInfo.Item(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next
            ' === 戻り値の設定 ===
            Return True

        End Function


    End Class

End Namespace
