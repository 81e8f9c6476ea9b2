Namespace Combo
    ''' <summary>
    ''' The list of CComboBoxListItem that a ComboBox is filled from (SetDataByCollection).
    ''' </summary>
    Public Class CComboBoxListItemCollection
        Inherits System.Collections.CollectionBase

        Public Function Add(ByVal item As CComboBoxListItem) As Integer
            Return List.Add(item)
        End Function
    End Class
End Namespace
