' A typed, ordered list of CMiddleServerControl items built on CollectionBase, whose inner List
' does the storage and indexing. Copy and Equals work item by item and delegate to each item's own
' Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV42.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                Return CType(List(index), CMiddleServerControl)
            End Get
            Set(ByVal value As CMiddleServerControl)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMiddleServerControl)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' Create the copy instance which has the same value.
        ''' </summary>
        ''' <returns>The copy instance of this class.</returns>
        Public Function Copy() As CMiddleServerList
            Dim tmpObj As New CMiddleServerList

            ' A deep copy: each item is copied in index order, so the new list keeps the same
            ' order and holds the copies rather than the originals.
            For i As Integer = 0 To Me.Count - 1
                tmpObj.Add(Me(i).Copy)
            Next

            Return tmpObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            ' Nothing or a different count returns False at once. After that, items are compared
            ' in pairs by index, so the same items in another order are not equal, and two empty
            ' lists are equal.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
End Namespace
