Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Constraints

''' <summary>
''' 制約情報とメソッド情報の対応付けコレクションクラス
''' </summary>
''' <history>
''' </history>
<XmlType(Namespace:="DataObjectV60.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

#Region " Properties "
    ''' <summary>
    ''' indexerプロパティ
    ''' </summary>
    ''' <param name="index">指定インデックス</param>
    ''' <value></value>
    ''' <returns>CConstraintsData.ConstraintsDataInf</returns>
    ''' <remarks></remarks>
    Public Default Property Item(ByVal index As Integer) As CConstraintsDataInf
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
            Return CType(List.Item(index), CConstraintsDataInf)
        End Get
        Set(ByVal Value As CConstraintsDataInf)
            ' This goes through CollectionBase validation, so a Nothing value is rejected with
            ' ArgumentNullException.
            List.Item(index) = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' 制約情報とメソッド情報の対応付けデータを追加する
    ''' </summary>
    ''' <param name="value">追加データ</param>
    ''' <returns>追加したインデックス番号</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CConstraintsDataInf) As Integer
        ' CollectionBase rejects Nothing, so items added this way are never Nothing and Copy
        ' can call Copy on each one. Returns the index of the new item.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' 制約情報とメソッド情報の対応付けデータのインデックスを返す
    ''' </summary>
    ''' <param name="value">インデックスを調べたいデータ</param>
    ''' <returns>インデックス番号  存在しない場合は -1</returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CConstraintsDataInf) As Integer
        ' IndexOf, Contains and Remove match items through Equals(Object), as the underlying
        ' list does. The result is -1 when no item matches.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 制約情報とメソッド情報の対応付けデータを挿入する
    ''' </summary>
    ''' <param name="index">挿入インデックス</param>
    ''' <param name="value">挿入データ</param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsDataInf)
        ' The index may be 0 to Count, where Count appends. Any other index throws
        ' ArgumentOutOfRangeException, and Nothing is rejected.
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 制約情報とメソッド情報の対応付けデータをコレクション内から除去する
    ''' </summary>
    ''' <param name="value">除去するデータ</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CConstraintsDataInf)
        ' CollectionBase throws ArgumentException when value is not in the list.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' 制約情報とメソッド情報の対応付けデータが含まれているかを調べる
    ''' </summary>
    ''' <param name="value">調べるデータ</param>
    ''' <returns>True:  含まれている / False: 含まれていない</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' インスタンス複製処理
    ''' </summary>
    ''' <returns>複製されたインスタンスを返す</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CConstraintsDataList
        Dim cloneData As New CConstraintsDataList

        Dim loopIndex As Integer
        ' Items are copied one by one and keep their order. With Count 0 the loop does not run
        ' and an empty list is returned.
        For loopIndex = 0 To Me.Count - 1
            cloneData.Add(Me(loopIndex).Copy)
        Next
        Return cloneData
    End Function

    ''' <summary>
    ''' インスタンス比較処理
    ''' </summary>
    ''' <param name="objInfo">比較インスタンス</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Nothing gives False instead of throwing.
        If (objInfo Is Nothing) Then
            Return False
        End If
        If (objInfo.Count <> Me.Count) Then
            Return False
        End If
        Dim loopIndex As Integer
        For loopIndex = 0 To Me.Count - 1
            ' The comparison is by position, so the same items in a different order compare
            ' unequal.
            If Not objInfo(loopIndex).Equals(Me(loopIndex)) Then
                Return False
            End If
        Next
        Return True
    End Function

#End Region

End Class
