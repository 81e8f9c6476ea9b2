' Keeps an ordered, index-based list of CTray objects on top of CollectionBase, serialized under
' the TrayList type name. Copy builds a new list holding a copy of each tray. Equals compares
' trays pairwise by position, so the same trays in another order are unequal.
Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(TypeName:="TrayList")> _
    Public Class CTrayCollection
        Inherits CollectionBase

        ' Defines the collection class to store CTray object
        Default Public Property Item(ByVal index As Integer) As CTray
            Set(ByVal Value As CTray)
                List(index) = Value
            End Set
            Get
                ' An index outside 0 to Count - 1 makes the underlying list throw
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CTray)
            End Get
        End Property

        ' Defines the Add method for CTrayCollection class 
        Public Function Add(ByVal value As CTray) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Matching uses Object.Equals, which CTray does not override, so only the same instance is
        ''' found, not a separate tray with equal values. Contains and Remove match the same way.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTray) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTray) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CTrayCollection
            Dim objCopy As New CTrayCollection
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count - 1
                ' Every element must be non-Nothing, since Copy is called on each one.
                objCopy.Add(Me(intIndex).Copy())
            Next
            Return (objCopy)
        End Function

        Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If

            ' Different counts return False before any element is compared, and an empty list
            ' equals any other empty list.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If

            Dim intIndex As Integer
            For intIndex = 0 To Me.Count - 1
                ' Calls Equals on the other list's tray, so that element must be non-Nothing.
                If objInfo(intIndex).Equals(Me(intIndex)) = False Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

    End Class
End Namespace
