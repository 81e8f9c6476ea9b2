' Typed list of CValueInf items on CollectionBase: the inner List stores them, and the members
' here cast and forward. Copy and Equals go by index through CValueInf. The copy is deep down to
' each string value, and equality is checked item by item and depends on order.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV30.Device.Constraints")> _
    Public Class CValueList
        Inherits System.Collections.CollectionBase

        Public Default Property Item(ByVal index As Integer) As CValueInf
            Get
                Return CType(List(index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CValueInf) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CValueInf) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CValueInf)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each CValueInf is duplicated along with its own CTargetValue, so the copy can be edited
        ''' without touching this list. An empty list yields an empty copy.
        ''' </summary>
        Public Function Copy() As CValueList
            Dim copyTarget As New CValueList()

            For i As Integer = 0 To MyBase.Count - 1
                copyTarget.Add(Me.Item(i).Copy())
            Next
            Return copyTarget
        End Function

        ''' <summary>
        ''' Nothing or a different count gives False before any item is read. Otherwise values are
        ''' compared at matching positions, so ["1","2"] against ["2","1"] is False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> MyBase.Count Then
                Return False
            End If
            With objInfo
                For i As Integer = 0 To MyBase.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next
            End With
            Return True
        End Function

    End Class
End Namespace
