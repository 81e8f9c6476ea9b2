' Keeps CTargetInf objects in a typed list built on CollectionBase, whose inner List stores the
' items; every member here casts to or from CTargetInf over that list. Copy builds a new list from
' each element's own Copy, and Equals compares two lists position by position.
Imports System
Imports System.Collections

Namespace Constraints
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Constraints")> _
    Public Class CTargetList
        Inherits CollectionBase
        ' Indexer
        Default Public Property Item(ByVal _index As Integer) As CTargetInf
            Get
                Return CType(Me.List(_index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                Me.List(_index) = Value
            End Set
        End Property
        ' Add()
        Public Function Add(ByVal _value As CTargetInf) As Integer
            Return (Me.List.Add(_value))
        End Function
        ' IndexOf()
        Public Function IndexOf(ByVal _value As CTargetInf) As Integer
            Return (Me.List.IndexOf(_value))
        End Function
        ' Insert()
        Public Sub Insert(ByVal _index As Integer, ByVal _value As CTargetInf)
            Me.List.Insert(_index, _value)
        End Sub
        ' Remove()
        Public Sub Remove(ByVal _value As CTargetInf)
            Me.List.Remove(_value)
        End Sub
        ' Contains()
        Public Function Contains(ByVal _value As CTargetInf) As Boolean
            Return (Me.List.Contains(_value))
        End Function
        ''' <summary>
        ''' The result holds what each element's Copy returns, in the same order, so later adds or
        ''' removes on this list do not reach the copy.
        ''' </summary>
        Public Function Copy() As CTargetList
            Dim restList As New CTargetList
            For i As Integer = 0 To Me.Count - 1
                restList.Add(Me.Item(i).Copy)
            Next
            Return restList
        End Function

        Public Function Equals(ByVal objInfo As CTargetList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch returns False before any element is compared; two empty lists are
            ' equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Order matters: lists holding the same items in different positions are unequal.
                ' Each pair is compared through the argument's element, so a Nothing element in
                ' objInfo throws NullReferenceException.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
