' Holds an ordered, typed list of CValueInf items on top of CollectionBase, with a deep Copy and
' an element-wise Equals that CTriggerInf uses for its ValueList. Index, add, insert and remove
' calls pass straight to the inner List, so out-of-range indexes fail there.
Imports System
Imports System.Collections

Namespace Constraints
    <System.Xml.Serialization.XmlTypeAttribute( _
        Namespace:="DataObjectV23.Device.Constraints")> _
    Public Class CValueList
        Inherits CollectionBase

        ' Indexer
        Default Public Property Item(ByVal _index As Integer) As CValueInf
            Get
                Return CType(Me.List(_index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                Me.List(_index) = Value
            End Set
        End Property

        ' Add()
        Public Function Add(ByVal _value As CValueInf) As Integer
            Return (Me.List.Add(_value))
        End Function
        ' IndexOf()
        Public Function IndexOf(ByVal _value As CValueInf) As Integer
            Return (Me.List.IndexOf(_value))
        End Function
        ' Insert()
        Public Sub Insert(ByVal _index As Integer, ByVal _value As CValueInf)
            Me.List.Insert(_index, _value)
        End Sub
        ' Remove()
        Public Sub Remove(ByVal _value As CValueInf)
            Me.List.Remove(_value)
        End Sub
        ' Contains()
        Public Function Contains(ByVal _value As CValueInf) As Boolean
            Return (Me.List.Contains(_value))
        End Function
        ''' <summary>
        ''' Calls each element's Copy in index order, so the new list holds fresh CValueInf objects
        ''' and editing one leaves this list's items unchanged.
        ''' </summary>
        Public Function Copy() As CValueList

            Dim restList As New CValueList
            For i As Integer = 0 To Me.Count - 1
                restList.Add(Me.Item(i).Copy)
            Next
            Return restList
        End Function
        ''' <summary>
        ''' Counts must match, then items are compared at equal indexes, so ["A","B"] and ["B","A"]
        ''' differ while two empty lists are equal; Nothing returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
