' Keeps the ordered entries of the panel top menu as a typed list of CPanelTopMenu over
' CollectionBase. Copy returns a list of independent entry copies, and Equals checks for Nothing,
' then the count, then each entry at the same position.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CPanelTopMenu List class of Permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPanelTopMenuList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException; the cast holds for
        ''' items stored through these typed members.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPanelTopMenu
            Get
                Return CType(List(index), Parameter.CPanelTopMenu)
            End Get
            Set(ByVal value As Parameter.CPanelTopMenu)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase validation rejects Nothing with ArgumentNullException; the result is the
        ''' index the entry was placed at.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CPanelTopMenu) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Matching goes through Object.Equals, which CPanelTopMenu does not override, so a
        ''' value-equal copy is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CPanelTopMenu) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPanelTopMenu)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPanelTopMenu)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPanelTopMenu) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CPanelTopMenuList
            Dim obj As New CPanelTopMenuList
            For intCounter As Integer = 0 To Me.Count - 1
                ' Each CPanelTopMenu is copied through its own Copy, so edits to the result do not
                ' reach this list.
                obj.Add(Me.Item(intCounter).Copy)
            Next
            Return obj
        End Function

        Public Function Equals(ByVal objInfo As CPanelTopMenuList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Menu order is part of equality: swapping two entries makes the lists unequal.
            For intCounter As Integer = 0 To Me.Count - 1
                If objInfo.Item(intCounter).Equals(Me.Item(intCounter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
