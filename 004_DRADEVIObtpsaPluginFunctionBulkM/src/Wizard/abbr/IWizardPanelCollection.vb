' A list that holds only IWizardPanel items, built on CollectionBase, with each member passing its
' call to the inner List so callers get typed values without casting.
Namespace Wizard.abbr
    Public Class IWizardPanelCollection
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Int32) As IWizardPanel
            Get
                ' CType throws InvalidCastException if the stored element is not an IWizardPanel.
                Return CType(List.Item(index), IWizardPanel)
            End Get
            Set(ByVal value As IWizardPanel)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As IWizardPanel) As Integer
            ' Returns the new item's zero-based index, so the first Add returns 0.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As IWizardPanel) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As IWizardPanel)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As IWizardPanel)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As IWizardPanel) As Boolean
            Return (List.Contains(value))
        End Function

    End Class
End Namespace
