Imports System
Namespace Constraints
End Namespace

''' <summary>
''' Constraints Information of Device Collection 
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Add Cast CConstraintsDataInf
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' The cast throws InvalidCastException if an item of another type reached the list
            ' through the IList interface. An index outside 0..Count-1 throws
            ' ArgumentOutOfRangeException.
            Return CType(List.Item(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As Constraints.CConstraintsDataInf)
            List.Item(index) = Value
        End Set
    End Property

    '''<summary>
    '''連結先に items が作成される位置を示す整数
    '''</summary>
    '''<param name="value">Some Value.</param>
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Returns the zero-based index of the appended item. CollectionBase rejects Nothing
        ' with ArgumentNullException.
        Return List.Add(value)
    End Function

    '''<summary>
    '''連結先内の指定した連結リソース情報の配置インデックスを返します。
    '''</summary>
    '''<param name="value">連結モードリソース情報.</param>
    '''<returns>連結先内の連結リソース情報の配置インデックス</returns>
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' IndexOf, Contains and Remove match items through Equals(Object), not through the
        ' typed Equals used by this class's Equals.
        Return List.IndexOf(value)
    End Function

    '''<summary>
    '''指定位置に連結リソース情報を挿入する。
    '''</summary>
    '''<param name="index">連結リソース情報挿入場所インデックス</param>
    '''<param name="value">連結モードリソース情報.</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    '''<summary>
    '''連結リソース情報の最初の出現を連結先から削除する。
    '''</summary>
    '''<param name="value">連結モードリソース情報</param>
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        ' Only the first match is removed. CollectionBase throws ArgumentException when there
        ' is no match.
        List.Remove(value)
    End Sub

    '''<summary>
    '''連結先に指定した値が格納されているかをテストする。
    '''</summary>
    '''<param name="value">連結リソース情報.</param>
    '''<returns>アイテムが見つかった場合は true。それ以外の場合は false。</returns>
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' CConstraintsDataList のコピーを作成する
    ''' </summary>
    ''' <returns>CConstraintsDataList</returns>
    Public Function Copy() As CConstraintsDataList
        Dim returnValue As New CConstraintsDataList()

        ' Items are copied one by one in order, and an empty list yields an empty copy.
        For i As Integer = 0 To Count - 1
            returnValue.Add(Me(i).Copy())
        Next
        Return returnValue
    End Function

    ''' <summary>
    ''' Object が同じ型で同じ値を持っていれば True を返す
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' The comparison is positional, so the same items in a different order are unequal.
        ' Unlike the other data objects, a Nothing argument returns False here.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False

        For i As Integer = 0 To Count - 1
            If objInfo(i).Equals(Me(i)) = False Then Return False
        Next
        Return True
    End Function

End Class
