' Typed wrapper over CollectionBase that stores CMiddleServerControl entries; the indexer and the
' Add, IndexOf, Insert, Remove and Contains helpers all forward to the inner List, which casts on
' read. Copy and Equals work element by element and rely on CMiddleServerControl's own Copy and
' Equals, with position significant in both.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports System.Xml.Serialization
Namespace UserAuth
    <XmlTypeAttribute(Namespace:="DataObjectV521.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase
        Public Sub New()
            MyBase.New()

        End Sub
#Region "メソッド"
        '***************************************************************
        '<メソッド>
        'コレクションのインデクサ
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                ' The cast assumes each stored item is a CMiddleServerControl; an index outside 0
                ' to Count - 1 raises ArgumentOutOfRangeException from the inner list.
                Return CType(Me.List(index), CMiddleServerControl)
            End Get
            Set(ByVal Value As CMiddleServerControl)
                Me.List(index) = Value
            End Set
        End Property

        'コレクションに新しい要素を追加する
        Public Function Add(ByVal value As CMiddleServerControl) As Integer

            ' Returns the zero-based position of the new element, e.g. 0 for the first Add on an
            ' empty list and 1 for the next.
            Return (MyBase.List.Add(value))

        End Function

        'コレクションの中に指定された要素が入っているかを調査する
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer

            Return (MyBase.List.IndexOf(value))

        End Function
        'コレクションの指定された位置に新しい要素を挿入する
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)

            MyBase.List.Insert(index, value)

        End Sub
        'コレクションから指定された要素を削除する
        Public Sub Remove(ByVal value As CMiddleServerControl)

            MyBase.List.Remove(value)

        End Sub
        'コレクションに指定された要素があるかを調査する
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean

            Return (MyBase.List.Contains(value))

        End Function
#End Region
#Region "[メソッド]"
        '**************************************************************
        'Description : コレクションに格納されているインスタンスのコピーを作る
        'Arguments   : なし
        'Returns     : CMiddleServerList-コピーした結果をCMiddleServerList型に戻す
        'Modify      : 2011/12/21
        '**************************************************************
        Public Function Copy() As CMiddleServerList
            Dim objInfo As New CMiddleServerList
            Dim i As Integer

            ' Count comes from CollectionBase; with no elements the loop body never runs and an
            ' empty list is returned.
            For i = 0 To Count - 1
                objInfo.Add(Me(i).Copy)
            Next


            Return objInfo
        End Function
        '**************************************************************
        'Description : インスタンスが等しいか判定
        'Arguments   : objInfo-比較対称のオブジェクト
        'Returns     : Boolean-比較結果
        'Modify      : 2011/12/21
        '**************************************************************
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            Dim i As Integer

            'チェック開始
            If objInfo Is Nothing Then Return False
            ' Differing counts fail at once, so the loop below can index both lists with the same
            ' i without running past the end of either.
            If objInfo.Count <> Me.Count Then Return False
            For i = 0 To Me.Count - 1
                ' The comparison is positional: the same entries in another order make the lists
                ' unequal. The call is made on the argument's element, so that element's Equals
                ' decides the result.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            '終点
            Return True
        End Function
#End Region
    End Class
End Namespace
