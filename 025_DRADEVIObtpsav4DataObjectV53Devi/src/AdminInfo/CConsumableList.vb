' Keeps an ordered, typed list of CConsumable objects on top of CollectionBase, whose inner List
' does the storing. The indexer and the Add, IndexOf, Insert, Remove and Contains methods cast to
' or from CConsumable and pass straight to that list. Copy builds a new list from each element's
' own Copy. Equals compares two lists element by element in order.
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>
    ''' CConsumableList
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase


        '-----------------------------------------------------------------------
        ' インデクサ
        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable.CConsumable
            Get
                ' CType raises InvalidCastException if the slot holds something other than a
                ' CConsumable. An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List.Item(index), DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable.CConsumable)
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable.CConsumable)
                List.Item(index) = value
            End Set
        End Property


        '-----------------------------------------------------------------------
        ' メソッド

        ''' <summary>
        ''' オブジェクト追加
        ''' </summary>
        ''' <param name="value">追加したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable.CConsumable) As Integer
            ' Returns the index at which the item was placed, which is the last position.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' オブジェクト挿入位置取得
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable.CConsumable) As Integer
            ' Lookup uses Object.Equals on the elements, not the typed Equals overloads, and gives
            ' -1 when nothing matches.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクト挿入
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        ''' <returns>戻り値なし</returns>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable.CConsumable)
            ' Accepts an index from 0 to Count, and an index of Count appends at the end.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクト削除
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        ''' <returns>戻り値なし</returns>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable.CConsumable)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクト包含状態確認
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable.CConsumable) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CConsumableList

            Dim myData As New CConsumableList
            ' Each element is copied through CConsumable.Copy rather than added by reference. An
            ' empty list gives an empty copy.
            For i As Integer = 0 To Count - 1
                myData.Add(Me(i).Copy)
            Next
            Return myData
        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト/param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CConsumableList) As Boolean

            ' Unlike the other Equals methods here, a Nothing argument gives False instead of an
            ' exception. Lists with different counts give False before any element is checked.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1

                ' Order matters, so lists holding the same items in another order are not equal.
                ' For each pair, the argument's element decides equality.
                If Not objInfo(i).Equals(Me(i)) Then Return False

            Next

            Return True
        End Function


    End Class

End Namespace
