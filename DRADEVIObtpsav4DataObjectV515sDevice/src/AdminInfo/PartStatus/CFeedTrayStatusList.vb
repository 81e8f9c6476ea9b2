' Holds an ordered, type-checked list of CFeedTrayStatus entries on top of CollectionBase, with a
' Copy and an element-wise Equals. Copy and Equals both walk positions 0 to Count-1 and hand each
' element to the element type's own Copy and Equals, so results depend on element order.
Namespace AdminInfo.PartStatus

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatusList
        Inherits CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the underlying
        ''' list, and assigning Nothing is rejected by CollectionBase validation.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                Return DirectCast(Me.List(index), CFeedTrayStatus)
            End Get
            Set(ByVal value As CFeedTrayStatus)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position the item was appended at; for example, the first Add on
        ''' an empty list returns 0.
        ''' </summary>
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFeedTrayStatus)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Fills a new list with whatever each element's Copy returns, in the same order. An empty
        ''' list yields an empty copy.
        ''' </summary>
        Public Function Copy() As CFeedTrayStatusList
            Dim objNew As New CFeedTrayStatusList

            For i As Integer = 0 To Me.Count - 1 Step 1
                objNew.Add(Me.Item(i).Copy)
            Next i

            Copy = objNew
        End Function

        ''' <summary>
        ''' The lists are equal only when both have the same Count and each pair at the same index
        ''' compares equal. The same entries in a different order give False, and Nothing gives
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1 Step 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
