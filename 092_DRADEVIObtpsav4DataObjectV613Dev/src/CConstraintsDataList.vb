' Keeps an ordered, typed list of CConstraintsDataInf entries on top of CollectionBase, so the
' XmlSerializer can read and write it through the integer indexer and Add. The typed members only
' cast to or forward to the inner List. Copy builds an entry-by-entry copy, and Equals compares
' two lists position by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Constraints

''' <summary>
''' 機能制限データ群
''' </summary>
<XmlType(Namespace:="DataObjectV613.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' 機能制限データ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CConstraintsDataInf
        Get
            Return CType(List.Item(index), CConstraintsDataInf)
        End Get
        Set(ByVal Value As CConstraintsDataInf)
            List.Item(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' 機能制限データを追加する。
    ''' </summary>
    ''' <param name="Value">CConstraintsDataInf</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal Value As CConstraintsDataInf) As Integer
        ' Returns the index the entry was stored at, which is Count minus one after the add.
        Return List.Add(Value)
    End Function

    ''' <summary>
    ''' 機能制限データを検索する
    ''' </summary>
    ''' <param name="Value">CConstraintsDataInf</param>
    ''' <returns>index</returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal Value As CConstraintsDataInf) As Integer
        ' IndexOf, Remove and Contains go through IList, which matches with Object.Equals(Object)
        ' and not with any Equals overload taking a CConstraintsDataInf.
        Return List.IndexOf(Value)
    End Function

    ''' <summary>
    ''' 機能制限データを挿入する。
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="Value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal Value As CConstraintsDataInf)
        List.Insert(index, Value)
    End Sub

    ''' <summary>
    ''' 機能制限データを削除する。
    ''' </summary>
    ''' <param name="Value">CConstraintsDataInf</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal Value As CConstraintsDataInf)
        List.Remove(Value)
    End Sub

    ''' <summary>
    ''' 機能制限データの有無を返す。
    ''' </summary>
    ''' <param name="Value">CConstraintsDataInf</param>
    ''' <returns>機能制限データの有無。</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal Value As CConstraintsDataInf) As Boolean
        Return List.Contains(Value)
    End Function

    Public Function Copy() As CConstraintsDataList
        Dim _list As New CConstraintsDataList
        For i As Integer = 0 To Me.Count - 1
            ' Each entry is added as its own Copy in the original order, so the new list shares no
            ' entry with Me, as far as each entry's Copy goes.
            _list.Add(Me.Item(i).Copy)
        Next
        Return _list
    End Function

    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' A Nothing list or a different Count gives False before any entry is compared. Order
        ' matters, so the same entries in another order are unequal.
        If objInfo Is Nothing Then Return False
        If Not objInfo.Count = Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next
        Return True
    End Function
End Class
