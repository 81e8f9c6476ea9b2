Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Typed list of home-screen menu entries. Order is significant, because Equals compares
    ''' entries position by position.
    ''' </summary>
    Public Class CPanelTopMenuList
        Inherits System.Collections.CollectionBase

        Public Sub New()

        End Sub

        Public Default Property Item(ByVal index As Integer) As Parameter.CPanelTopMenu
            Get
                ' The stored object is cast back to CPanelTopMenu. An index outside 0 to Count - 1
                ' throws ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CPanelTopMenu)
            End Get
            Set(ByVal Value As Parameter.CPanelTopMenu)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPanelTopMenu) As Integer
            Return List.Add(value)
        End Function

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

        ''' <summary>
        ''' Deep copy: each entry is copied, so editing an entry in the result leaves this list
        ''' untouched.
        ''' </summary>
        Public Shadows Function Copy() As CPanelTopMenuList
            Dim obNew As New CPanelTopMenuList
            For ii As Integer = 0 To Count - 1
                obNew.Add(Item(ii).Copy)
            Next
            Return obNew
        End Function

        ''' <summary>
        ''' Same entries in a different order compare unequal. Two empty lists compare equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPanelTopMenuList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For ii As Integer = 0 To Count - 1
                ' The argument's entry is the receiver here, so a Nothing entry in objInfo throws.
                If Not objInfo(ii).Equals(Item(ii)) Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
