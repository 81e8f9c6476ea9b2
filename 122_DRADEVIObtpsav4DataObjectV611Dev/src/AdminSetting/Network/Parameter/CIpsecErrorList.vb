' A typed, XML-serializable collection of CIpsecErrorInfo items, built on the inner list that
' CollectionBase provides. Each member casts to or forwards to that list. Copy builds a new list
' from each element's own Copy, and Equals compares two lists element by element in order.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' [Error]要素のコレクションクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV611.Device.AdminSetting.Network.Parameter")> Public Class CIpsecErrorList
        Inherits System.Collections.CollectionBase

#Region "コンストラクタ"

        Public Sub New()
            MyBase.New()
        End Sub 'new

#End Region 'コンストラクタ

#Region "コレクションプロパティ"

        Default Public Property Item(ByVal index As Integer) As CIpsecErrorInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List(index), CIpsecErrorInfo)
            End Get
            Set(ByVal Value As CIpsecErrorInfo)
                List(index) = Value
            End Set
        End Property

#End Region 'コレクションプロパティ

#Region "コレクションメソッド"

        Public Function Add(ByVal value As CIpsecErrorInfo) As Integer
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CIpsecErrorInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecErrorInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CIpsecErrorInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CIpsecErrorInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        Public Function Copy() As CIpsecErrorList
            Dim objInfo As New CIpsecErrorList()

            ' When Count is 0 the loop runs 0 To -1, does nothing, and the result is an empty
            ' list.
            For i As Integer = 0 To Count - 1

                ' The new list holds what each element's Copy returns, not the same references as
                ' this list.
                Call objInfo.Add(Me.Item(i).Copy())
            Next
            Copy = objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIpsecErrorList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then Return False
            ' Checking the count first makes lists of different lengths unequal, and it keeps
            ' objInfo.Item(i) inside its range in the loop below.
            If objInfo.Count <> Me.Count Then Return False

            For i = 0 To Count - 1
                ' The comparison depends on order, so the same elements in a different order
                ' compare unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True
        End Function

#End Region 'コレクションメソッド

    End Class 'CIpsecErrorList

End Namespace
