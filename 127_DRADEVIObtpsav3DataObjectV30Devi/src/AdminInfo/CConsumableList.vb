' Keeps an ordered, typed list of CConsumable items on top of CollectionBase, with a deep copy and
' an element-by-element comparison. The typed members forward to the inner List and convert
' results back to CConsumable.
Imports System.Xml.Serialization

Namespace AdminInfo

    '----------------------------------------
    ' CConsumableList Class
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                ' The inner List returns Object, which is converted implicitly to CConsumable. An
                ' index outside 0 to Count - 1 throws.
                Return List.Item(index)
            End Get
            Set(ByVal Value As Comsumable.CConsumable)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            ' Returns the index at which the item was appended.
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
            Dim objNewObj As New CConsumableList

            ' Copies each element through its own Copy in index order, so the new list keeps the
            ' order but shares no items. An empty list gives an empty copy.
            For i As Integer = 0 To Count - 1
                objNewObj.Add(Me.Item(i).Copy())
            Next
            Copy = objNewObj
        End Function

        ''' <summary>
        ''' Nothing or a different Count returns False. Otherwise elements are compared pairwise by
        ''' index, so the same items in another order are unequal, and two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            ElseIf (objInfo.Count <> Count) Then
                Return False
            Else
                For i As Integer = 0 To Count - 1
                    ' Calls Equals on the other list's element, passing this list's element as the
                    ' argument.
                    If Not objInfo(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
            End If

            Return True
        End Function

    End Class

End Namespace
