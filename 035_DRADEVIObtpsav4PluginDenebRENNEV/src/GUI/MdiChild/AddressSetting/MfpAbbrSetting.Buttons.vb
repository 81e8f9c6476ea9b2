Namespace GUI.MdiChild.AddressSetting
Partial Class MfpAbbrSetting

    ''' <summary>
    ''' Switches the actions by the selection (GetSelectedRowStatus): edit when every selected row
    ''' has an editable send mode, delete when one is registered, copy when all are, paste when
    ''' the clipboard's entries fit the free rows from the selection on; search with any row.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        If lstDial.SelectedItems.Count = 0 Then
            SetEnabledEditButton(False)
            SetEnabledDeleteButton(False)
            SetEnabledCopyButton(False)
            SetEnabledPasteButton(False)
        Else
            Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
            Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
            Dim objDataExist As CParameterInfo.DataExistStatus
            Dim bolAllEdited As Boolean
            Dim bolEnableEdit As Boolean
            GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolAllEdited, bolEnableEdit)
            SetEnabledEditButton(bolEnableEdit)
            SetEnabledDeleteButton(IsExistRegistedData(objDataExist))
            SetEnabledCopyButton(bolAllEdited)
            SetEnabledPasteButton(IsExistCopyData(objDataEmptyUnder))
        End If
        SetEnabledFindButton(lstDial.Items.Count > 0)
    End Sub

End Class
End Namespace
