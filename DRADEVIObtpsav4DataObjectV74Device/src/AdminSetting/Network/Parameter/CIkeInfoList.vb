' Strongly typed list of CIkeInfo built on CollectionBase, whose inner List holds the items while
' the typed members forward to it. Copy and Equals walk the items in index order and delegate to
' each CIkeInfo. IsEnable reports whether any item has its entry flag set.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' [Ike]要素のコレクションクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIkeInfoList

        Inherits System.Collections.CollectionBase

#Region "定数"

        ''' <summary>
        ''' Exposed for callers; Add and Insert here accept items regardless of this count.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 4

#End Region '定数

#Region "コンストラクタ"

        Sub New()
        End Sub

#End Region 'コンストラクタ

#Region "コレクションプロパティ"

        Default Public Property Item(ByVal index As Integer) As CIkeInfo
            Get
                ' Items enter only through typed members, so this cast holds; a Nothing element
                ' comes back as Nothing.
                Return CType(List(index), CIkeInfo)
            End Get
            Set(ByVal Value As CIkeInfo)
                List(index) = Value
            End Set
        End Property

#End Region 'コレクションプロパティ

#Region "コレクションメソッド"

        Public Function Add(ByVal value As CIkeInfo) As Integer
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CIkeInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CIkeInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CIkeInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CIkeInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        Public Function Copy() As CIkeInfoList
            Dim objInfo As New CIkeInfoList()

            For i As Integer = 0 To Count - 1

                ' Each element is duplicated through CIkeInfo.Copy, so a Nothing element throws
                ' NullReferenceException here.
                Call objInfo.Add(Me.Item(i).Copy())
            Next
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Two lists of the same length are equal only if their items match position by position;
        ''' the same items in a different order compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIkeInfoList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True
        End Function

        Public Function IsEnable() As Boolean
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Returns at the first item whose flag is set, and an empty list gives False. Each
                ' IsEntry goes through CBool, so an item whose Entry text is not Boolean throws.
                If Me.Item(i).IsEntry Then Return True
            Next

            Return False
        End Function

#End Region 'コレクションメソッド

    End Class 'CIkeInfoList

End Namespace
