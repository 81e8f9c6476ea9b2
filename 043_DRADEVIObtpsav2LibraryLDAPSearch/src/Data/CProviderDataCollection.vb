' Typed list of CProviderDataInfo built on CollectionBase, kept in registry slot order by
' CProviderDataController; it can also fill a combo box with the directory names.
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Data.Info

Namespace Data
    '+--------------------------------------------------------------------------------------
    ' Class Name: CProviderDataCollection
    ' Function: provider data collection
    ' Create Date: Oct/21/2005
    ' Modify Date: Dec/20/2006
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class CProviderDataCollection
        Inherits System.Collections.CollectionBase

        Public Sub Add(ByVal objProviderDataInfo As CProviderDataInfo)
            List.Add(objProviderDataInfo)
        End Sub

        Public Sub Remove(ByVal intIndex As Integer)
            ' An out-of-range index, which includes any index on an empty collection, is ignored
            ' rather than raising.
            If intIndex > (Count - 1) Or intIndex < 0 Then Exit Sub
            List.RemoveAt(intIndex)
        End Sub

        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As CProviderDataInfo
            Get
                ' Unlike Remove, this raises for an invalid index, from the underlying list.
                Return CType(List(intIndex), CProviderDataInfo)
            End Get
        End Property

        Public Sub SetComboBox(ByVal objComboBox As System.Windows.Forms.ComboBox)
            With objComboBox
                .Items.Clear()
                Dim i As Integer
                ' Names are added in collection order, so a selected combo index can be passed
                ' directly to the controller's edit and delete methods.
                For i = 0 To Count - 1
                    .Items.Add(Item(i).DirName)
                Next
                ' The first entry is selected only when there is at least one.
                If objComboBox.Items.Count > 0 Then .SelectedIndex = 0
            End With
        End Sub
    End Class

End Namespace
