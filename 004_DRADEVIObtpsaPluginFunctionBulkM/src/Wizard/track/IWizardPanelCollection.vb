' A typed list of IWizardPanel objects built on CollectionBase, where each member casts to or
' forwards to the inner List, so index and lookup rules are those of that list.
Namespace Wizard.track
	Public Class IWizardPanelCollection
		Inherits CollectionBase

		Default Public Property Item(ByVal index As Integer) As IWizardPanel
			Get
				Return CType(List(index), IWizardPanel)
			End Get

			Set(ByVal Value As IWizardPanel)
				list(index) = value
			End Set
		End Property

		Public Function Add(ByVal value As IWizardPanel) As Integer
			Return List.Add(value)
		End Function 'Add

		Public Function IndexOf(ByVal value As IWizardPanel) As Integer
			Return List.IndexOf(value)
		End Function 'IndexOf

		Public Sub Insert(ByVal index As Integer, ByVal value As IWizardPanel)
			List.Insert(index, value)
		End Sub 'Insert

		''' <summary>
		''' CollectionBase throws ArgumentException when the panel is not in the collection, so call
		''' Contains first when unsure.
		''' </summary>
		Public Sub Remove(ByVal value As IWizardPanel)
			List.Remove(value)
		End Sub 'Remove

		Public Function Contains(ByVal value As IWizardPanel) As Boolean
			Return (List.Contains(value))
		End Function 'Contains

	End Class
End Namespace
