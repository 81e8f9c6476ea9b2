Option Explicit On
Option Strict On

Imports System
Imports System.Collections
Imports System.Xml.Serialization

#Region "CConstraintsDataList"
''' <summary>
''' CConstraintsDataInfのコレクションを管理するクラス
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    ''' <summary>
    ''' インデクサー
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <value>インデックス位置の要素</value>
    Default Public Property Item(ByVal index As Integer) As Device.Constraints.CConstraintsDataInf
        Get
            ' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to
            ' Count - 1. It also rejects Nothing when an element is set, added or inserted, so
            ' the list never holds Nothing.
            Return CType(List(index), [Device].Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As Device.Constraints.CConstraintsDataInf)
            List(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' 要素の追加メソッド
    ''' </summary>
    ''' <param name="value">追加する要素</param>
    ''' <returns>追加後の要素数</returns>
    Public Function Add(ByVal value As Device.Constraints.CConstraintsDataInf) As Integer
        ' Returns the zero-based index of the new element, not the count. For example, adding
        ' to a list of 3 returns 3, and Count becomes 4.
        Return (List.Add(value))
    End Function
    ''' <summary>
    ''' 指定した要素が現れる最上位のインデックスを返す
    ''' </summary>
    ''' <param name="value">Object                 検索する要素</param>
    ''' <returns>検索する要素の最初のインデックス。リスト中に要素がない場合は -1 を返す</returns>
    Public Function IndexOf(ByVal value As Device.Constraints.CConstraintsDataInf) As Integer
        ' IndexOf, Contains and Remove match elements through the element's Object.Equals. A
        ' copied element is found only if its type overrides that method; otherwise only the
        ' same instance matches.
        Return (List.IndexOf(value))
    End Function
    ''' <summary>
    ''' 指定したインデックス位置に要素を挿入
    ''' </summary>
    ''' <param name="index">value を挿入するインデックス</param>
    ''' <param name="value">挿入する要素</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As Device.Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' 指定した要素を最初に見つかった位置から削除
    ''' </summary>
    ''' <param name="value">削除する要素</param>
    Public Sub Remove(ByVal value As Device.Constraints.CConstraintsDataInf)
        ' Only the first matching element is removed.
        List.Remove(value)
    End Sub
    ''' <summary>
    ''' 指定された要素がリスト内に存在するさを判断
    ''' </summary>
    ''' <param name="value">リスト内で検索する対象の要素</param>
    ''' <returns>value がリスト内に存在する場合は true。それ以外の場合は false</returns>
    Public Function Contains(ByVal value As Device.Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' create copy of instance
    ''' </summary>
    ''' <returns>copy of instance data</returns>
    Public Overloads Function Copy() As CConstraintsDataList
        ' Each element is copied and added in the same order, so the copy shares no element
        ' with this list.
        Dim dstCopy As New CConstraintsDataList()
        Dim index As Integer

        For index = 0 To Me.Count - 1
            dstCopy.Add(Me.Item(index).Copy())
        Next

        Copy = dstCopy
    End Function
    ''' <summary>
    ''' compare data
    ''' </summary>
    ''' <param name="objInfo">object to compare</param>
    ''' <returns>True:data is match.<br/>
    ''' False:data is not match.</returns>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        If (objInfo Is Nothing) Then
            Return False
        End If

        ' Comparison is by position: the same elements in a different order are not equal,
        ' while two empty lists are equal.
        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        Dim index As Integer

        For index = 0 To Me.Count - 1
            If (objInfo.Item(index).Equals(Me.Item(index)) = False) Then
                Return False
            End If
        Next

        Return True
    End Function
End Class
#End Region
