' Holds the group address-book entries as an ordered, typed list built on CollectionBase, with
' indexed access, a deep Copy and a position-by-position Equals. The remaining methods scan every
' entry: GetEntryCount counts registered ones, IsError and IsEdited report whether any entry is in
' that state, and ContainsKey finds an entry by its group number rather than by object identity.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace Address
<XmlType(Namespace:="DataObjectV42.Device.Address")> _
Public Class CGroupAbbrCollection
    Inherits CollectionBase

#Region "定数"
    ''' <summary>
    ''' Upper bound on group entries, exposed as a constant for callers; the methods in this class
    ''' do not read it.
    ''' </summary>
    Public Const COUNT_MAX As Integer = 2000 ' アドレス帳最大登録数
#End Region
#Region "indexer"
    ''' <summary>
    ''' indexer
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CGroupAbbr
        Get
            ' An index outside 0 to Count - 1 makes CollectionBase throw
            ' ArgumentOutOfRangeException.
            Return CType(List(index), CGroupAbbr)
        End Get
        Set(ByVal Value As CGroupAbbr)
            List(index) = Value
        End Set
    End Property
#End Region

#Region "メソッド"
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value">アドレス帳</param>
    ''' <returns>index</returns>
    Public Function Add(ByVal value As CGroupAbbr) As Integer
        Return List.Add(value)
    End Function
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value">アドレス帳</param>
    ''' <returns>rc</returns>
    Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
        ' The inner list compares with Equals(Object), which CGroupAbbr only overloads and does
        ' not override, so IndexOf, Remove and Contains match the same instance rather than equal
        ' content; use ContainsKey to match by group number.
        Return List.IndexOf(value)
    End Function
    ''' <summary>
    ''' insert
    ''' </summary>
    ''' <param name="index">index</param>
    ''' <param name="value">アドレス帳</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value">アドレス帳</param>
    Public Sub Remove(ByVal value As CGroupAbbr)
        List.Remove(value)
    End Sub
    ''' <summary>
    '''  Contains
    ''' </summary>
    ''' <param name="value">アドレス帳</param>
    ''' <returns>rc</returns>
    Public Function Contains(ByVal value As CGroupAbbr) As Boolean
        Return List.Contains(value)
    End Function
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>copy</returns>
    Public Function Copy() As CGroupAbbrCollection
        Dim objNew As New CGroupAbbrCollection 'コピー品作成()

        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            ' Each entry is copied through its own Copy, so the new collection shares no entry
            ' with this one.
            objNew.Add(Me(i).Copy()) '       アドレス帳コピー->追加
        Next i
        Return objNew
    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo">object</param>
    ''' <returns>rc</returns>
    Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
        If objInfo Is Nothing Then Return False
        ' 要素数
        If objInfo.Count <> Me.Count Then Return False

        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Compares in order, so the same entries in a different order are unequal, and it uses
            ' the CGroupAbbr overload, which ignores EditFlag.
            If Not objInfo(i).Equals(Me(i)) Then Return False
        Next
        Return True
    End Function
#End Region

#Region "GetEntryCount"
    Public Function GetEntryCount() As Integer
        Dim rc As Integer = 0

        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            ' エントリしてたらカウント
            If Me(i).EditFlag = EEditFlag.Registered Then
                rc += 1
            End If
        Next i

        Return rc
    End Function
#End Region

#Region "IsError"
    ''' <summary>
    ''' IsError
    ''' </summary>
    ''' <returns>rc</returns>
    Public Function IsError() As Boolean
        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            ' Returns at the first entry in an error state; an empty collection gives False, and
            ' IsEdited below follows the same pattern.
            If Me(i).IsError() Then
                Return True
            End If
        Next i
        Return False
    End Function
#End Region

#Region "IsEdited"
    ''' <summary>
    ''' IsEdited
    ''' </summary>
    ''' <returns>rc</returns>
    Public Function IsEdited() As Boolean
        Dim i As Integer
        For i = 0 To Count - 1 ' 全Index分
            If Me(i).IsEdited Then
                Return True
            End If
        Next i
        Return False
    End Function
#End Region

#Region "ContainsKey"
    ''' <summary>
    ''' Containsチェック(KeyがGroupNumberの関係で、とりあえず。
    ''' </summary>
    ''' <param name="target">target</param>
    ''' <returns>true=登録済み、false=未登録</returns>
    Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
        ' nullチェック、項目不正は未登録として判定する
        If target Is Nothing Then
            Return False
        End If
        ' A missing or empty number never counts as contained, even if entries with empty numbers
        ' exist. The match is an exact string, so "7" and "007" are different keys.
        If (target.GroupAbbrNo Is Nothing) OrElse target.GroupAbbrNo.Equals("") Then
            Return False
        End If
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If target.GroupAbbrNo.Equals(Me(i).GroupAbbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

End Class
End Namespace
