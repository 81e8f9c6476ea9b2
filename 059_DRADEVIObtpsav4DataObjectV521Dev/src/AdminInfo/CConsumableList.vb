' Wraps CollectionBase into a list typed to Comsumable.CConsumable, giving callers and XML
' serialization a typed indexer. Add, Insert, Remove, IndexOf and Contains pass straight to the
' inner list. Copy duplicates the list by copying each element, and Equals compares two lists
' position by position.
Option Strict On
Option Explicit On 

Namespace AdminInfo

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' Option Strict On requires the explicit cast from the untyped inner list. An
                ' index outside 0 to Count - 1 raises an exception from the inner list.
                Return CType(List(index), Comsumable.CConsumable)
            End Get
            Set(ByVal Value As Comsumable.CConsumable)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CConsumableList
            Dim retInfo As CConsumableList = New CConsumableList()
            ' Calls Copy on each element, so the new list shares no elements with this one; an
            ' empty list gives an empty copy.
            For i As Integer = 0 To Count - 1
                retInfo.Add(Me.Item(i).Copy())
            Next
            Return retInfo
        End Function

        ''' <summary>
        ''' Nothing or a different count returns False. Otherwise order matters, so the same
        ''' elements in another order are unequal. Two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            Else
                With objInfo
                    For i As Integer = 0 To Me.Count - 1
                        If Not .Item(i).Equals(Me.Item(i)) Then
                            Return False
                        End If
                    Next
                End With
            End If
            Return True
        End Function
    End Class

End Namespace
