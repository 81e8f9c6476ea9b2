' Keeps an ordered, typed list of CSelectionData on top of CollectionBase, whose inner List stores
' the items and backs every wrapper here. Copy and Equals walk the items by index and pass each
' one to CSelectionData's own Copy and Equals, so both need a list with no Nothing entries.
' Indexes outside 0 to Count - 1 make the inner list throw.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlTypeAttribute(Namespace:="DataObjectV613.Device.UserAuth.Parameter")> _
    Public Class CSelectionList
        Inherits CollectionBase

#Region "Indexar"

        Public Default Property Item(ByVal index As Integer) As CSelectionData
            Get
                Return DirectCast(List(index), CSelectionData)
            End Get
            Set(ByVal value As CSelectionData)
                List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CSelectionData) As Integer
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove go through the inner list's Object.Equals, not the typed
        ''' Equals overload, so they find only the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CSelectionData)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CSelectionData) As Boolean
            Return (List.Contains(value))
        End Function

#End Region

#Region "Method"

        ''' <summary>
        ''' Each item is copied through CSelectionData.Copy and added in the same order, so index i
        ''' of the clone matches index i of this list.
        ''' </summary>
        Public Function Copy() As CSelectionList

            Dim oClone As New CSelectionList

            For i As Integer = 0 To Count - 1 Step 1
                oClone.Add(Item(i).Copy)
            Next

            Return oClone

        End Function

        ''' <summary>
        ''' Order matters: two lists holding the same items in a different order compare unequal.
        ''' Nothing or a different Count returns False before any item is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSelectionList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next

            Return True

        End Function

#End Region

    End Class
End Namespace
