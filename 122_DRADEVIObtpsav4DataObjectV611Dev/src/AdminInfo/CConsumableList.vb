' Provides a list of CConsumable items on top of CollectionBase. Each typed method forwards to the
' base List and so passes through CollectionBase's validation hooks. The XmlType attribute puts
' the type in the DataObjectV611.Device.AdminInfo XML namespace. Copy builds a new list by copying
' each item in order, and Equals compares two lists by count and then position by position.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminInfo.Comsumable
Imports System
Imports System.Collections.CollectionBase
Imports System.Xml.Serialization

Namespace AdminInfo

    <XmlType([Namespace]:="DataObjectV611.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase

        ' <ConsumableList>
#Region "Declaration"

#End Region

#Region "Constructor/Destructor"

#End Region

#Region "Indexer"

        ''' <summary>
        ''' DirectCast throws InvalidCastException if the slot holds something other than a
        ''' CConsumable. An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CConsumable
            Get
                Return DirectCast(Me.List(index), CConsumable)
            End Get
            Set(ByVal value As CConsumable)
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "Method"
        '********************************************************************************
        '処理概要： 追加
        '引数：
        'パラメータ:  value -> 追加するオブジェクト
        '戻り値：Integer =格納されている場所のインデックス番号
        '備考： 
        '********************************************************************************
        Public Function Add(ByVal value As CConsumable) As Integer
            ' Appends at the end, so the returned index equals the previous Count; for example, 3
            ' when the list held three items.
            Return MyBase.List.Add(value)
        End Function

        '********************************************************************************
        '処理概要： IndexOf
        '引数：
        'パラメータ:  value ->検査するオブジェクト
        '戻り値：Integer =格納されている場所のインデックス番号
        '備考： Listで探し、見つからない場合は-1を返す
        '********************************************************************************
        Public Function IndexOf(ByVal value As CConsumable) As Integer
            ' Matching uses the element's Equals(Object), not a typed overload.
            Return MyBase.List.IndexOf(value)
        End Function

        '********************************************************************************
        '処理概要： Insert
        '引数：
        'パラメータ:  index ->挿入場所　value -> 挿入オブジェクト
        '戻り値：
        '備考： 
        '********************************************************************************
        Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
            ' Items at and after index shift up by one. An index above Count throws
            ' ArgumentOutOfRangeException.
            MyBase.List.Insert(index, value)
        End Sub

        '********************************************************************************
        '処理概要： Remove
        '引数：
        'パラメータ: value -> 削除オブジェクト 
        '戻り値：
        '備考：  
        '********************************************************************************
        Public Sub Remove(ByVal value As CConsumable)
            ' CollectionBase throws ArgumentException when the value is not in the list. When the
            ' value appears more than once, only the first match is removed.
            MyBase.List.Remove(value)
        End Sub

        '********************************************************************************
        '処理概要： Contains
        '引数：
        'パラメータ: value -> 検査オブジェクト
        '戻り値：
        '備考： 検査オブジェクトが存在している時はTrue
        '********************************************************************************
        Public Function Contains(ByVal value As CConsumable) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CConsumableList  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CConsumableList
            Dim objInfo As New CConsumableList

            ' Each item is copied through CConsumable.Copy in index order, so the new list keeps
            ' the same order without holding the same item references. An empty list gives an
            ' empty copy.
            For index As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(index).Copy)
            Next
            Return objInfo

        End Function

        ''' <summary>
        ''' Returns False for Nothing or for a different count, then compares the items at each
        ''' position. The same items in another order therefore count as unequal. Each comparison
        ''' calls Equals on the other list's item, so that item must not be Nothing.
        ''' </summary>
        Public Function Equals(objInfo As CConsumableList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For index As Integer = 0 To Me.Count - 1
                If objInfo(index).Equals(Me(index)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

#Region "Property"

#End Region

        ' </ConsumableList>

    End Class
End Namespace
