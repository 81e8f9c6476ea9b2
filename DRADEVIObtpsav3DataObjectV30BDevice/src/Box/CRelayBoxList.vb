' Ordered, CBoxInfo-typed collection over CollectionBase that holds the relay boxes in 0-based
' positions; its members forward to the inner List. Copy builds a new list from each element's
' Copy in index order. Equals is positional, so two lists holding equal boxes in a different order
' are not equal.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コレクションのコピーを返す
        ''' </summary>
        Public Function Copy() As CRelayBoxList
            Dim Cln As New CRelayBoxList
            For i As Integer = 0 To Me.Count - 1
                Cln.Add(Me.Item(i).Copy)
            Next
            Return Cln
        End Function

        ''' <summary>
        ''' 値が同じかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' Nothing compares unequal, and differing counts return False before any element is
            ' looked at.
            If objInfo Is Nothing = True Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' The call is made on objInfo's element, so a Nothing entry there throws. A
                ' Nothing entry only in Me is instead passed as the argument to that element's
                ' Equals.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
