' Typed CollectionBase list of CConstraintsInf entries in the XML namespace set by XmlType. Copy
' builds a new list from each entry's Copy, and Equals compares two lists entry by entry in order.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
    Public Class CConstraintsList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Index must be 0 to Count - 1, else the inner list throws ArgumentOutOfRangeException;
        ''' assigning Nothing throws ArgumentNullException from the base class.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CConstraintsInf
            Get
                Return CType(List.Item(index), CConstraintsInf)
            End Get
            Set(ByVal Value As CConstraintsInf)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CConstraintsInf) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through Object.Equals, which CConstraintsInf does not
        ''' override, so only the same instance is found, not an equal copy; removing an absent
        ''' entry throws ArgumentException.
        ''' </summary>
        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CConstraintsInf)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CConstraintsList
            Dim newObjInfo As New CConstraintsList

            For i As Integer = 0 To Me.Count - 1
                newObjInfo.Add(Me.Item(i).Copy())
            Next

            Return newObjInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CConstraintsList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Order matters: the same entries in another order are unequal, and two empty lists
            ' are equal.
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class
End Namespace
