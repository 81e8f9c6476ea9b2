' A typed list of CSizeCounter built on CollectionBase, with each member forwarding to the inner
' list. Copy fills a new collection with per-element copies, and Equals compares both collections
' position by position.
Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CSizeCounterCollection
        Inherits CollectionBase

        Public Default Property Item(ByVal index As Integer) As CSizeCounter
            Get
                ' Option Strict On requires this explicit CType from Object; an element of another
                ' type would throw InvalidCastException.
                Return CType(List(index), CSizeCounter)
            End Get
            Set(ByVal mpnValue As CSizeCounter)
                List(index) = mpnValue
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based index of the new element; CollectionBase rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CSizeCounter) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Search uses Object.Equals, which CSizeCounter does not override, so only the same
        ''' instance is found, not a copy with equal values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSizeCounter) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounter)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSizeCounter)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSizeCounter) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CSizeCounterCollection
            Dim myClone As New CSizeCounterCollection
            For i As Integer = 0 To Count - 1 Step 1
                ' Each element is added as a fresh Copy, so the clone shares no element instances
                ' with this collection.
                myClone.Add(Item(i).Copy)
            Next
            Return myClone
        End Function

        Public Function Equals(ByVal objInfo As CSizeCounterCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1 Step 1
                ' Order counts: the same counters in a different order give False.
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class

End Namespace
