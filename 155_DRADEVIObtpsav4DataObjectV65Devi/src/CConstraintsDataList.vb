' A typed list of constraint entries built on CollectionBase, with a Copy that duplicates every
' entry and an order-sensitive Equals used to detect changes.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary> 設定可能値情報コレクション </summary>
<XmlTypeAttribute(NAMESPACE:="DataObjectV65.Device")> Public Class CConstraintsDataList
    Inherits CollectionBase

    ''' <summary>コレクションクラスのインデックス</summary>
    Default Public Shadows Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' The cast throws unless the stored element is a CConstraintsDataInf; the typed Add
            ' and Insert are what put elements into the list.
            Return (CType(List.Item(index), Constraints.CConstraintsDataInf))
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List.Item(index) = value
        End Set
    End Property
    ''' <summary>データを追加</summary>
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.Add(value))
    End Function
    ''' <summary>データを検索</summary>
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.IndexOf(value))
    End Function
    ''' <summary>オブジェクトを指定された位置に挿入</summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub
    ''' <summary>指定されたオブジェクトを削除</summary>
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub
    ''' <summary>指定されたオブジェクトが存在するかどうか</summary>
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー先</returns>
    Public Function Copy() As CConstraintsDataList

        Dim objMember As New CConstraintsDataList

        ' Entries are copied one at a time in index order through their own Copy, so the new list
        ' keeps the same count and order.
        For ii As Integer = 0 To (Count - 1)
            objMember.Add(Me.Item(ii).Copy)
        Next

        Return (objMember)

    End Function
    ''' <summary>
    ''' 設定可能値の一覧比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>True - 比較元と比較先に変更なし / False - 比較元と比較先に変更がある</returns>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean

        ' Nothing compares unequal, and a count mismatch is rejected before any element is
        ' examined.
        If (objInfo Is Nothing) Then Return (False)
        If (objInfo.Count <> Me.Count) Then Return (False)
        For ii As Integer = 0 To (Me.Count - 1)
            ' Elements are paired by index, so the same entries in a different order count as a
            ' change. objInfo's element calls Equals with this list's element as its argument.
            If (objInfo.Item(ii).Equals(Me.Item(ii)) = False) Then Return (False)
        Next
        Return (True)
    End Function
End Class
