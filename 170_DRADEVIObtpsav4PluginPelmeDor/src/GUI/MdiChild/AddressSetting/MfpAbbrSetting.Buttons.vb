Namespace GUI.MdiChild.AddressSetting
Partial Public Class MfpAbbrSetting

    ''' <summary>
    ''' Switches the list's buttons for the selected rows, as the group page does: one registered
    ''' row can be edited, deleted and copied; one free row can be edited (given a send mode) and
    ''' pasted into; several rows can be edited together when all are entries of a send mode the
    ''' device takes. Find needs a registered entry.
    ''' </summary>
    Public Sub SetButtonsEnabled()
        Dim bolEditAll As Boolean
        Dim bolEnableEdit As Boolean
        Dim objDataEmptyAll As CParameterInfo.DataEmptyStatus
        Dim objDataEmptyUnder As CParameterInfo.DataEmptyStatus
        Dim objDataExist As CParameterInfo.DataExistStatus

        Select Case lstDial.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                SetEnabledCopyButton(False)
                SetEnabledPasteButton(False)
            Case 1
                Me.GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolEditAll, bolEnableEdit)
                Dim objAbbr As DataObjectV62.Device.Address.CAbbr = GetAbbr(Convert.ToInt32(lstDial.SelectedItems(0).Tag))
                If objAbbr.IsExist() Then
                    SetEnabledEditButton(bolEnableEdit)
                    SetEnabledDeleteButton(True)
                    SetEnabledCopyButton(Me.IsExistRegistedData(objDataExist) And Me.IsEmptyPastedData(objDataEmptyAll))
                    SetEnabledPasteButton(False)
                Else
                    SetEnabledEditButton(objAbbr.EditFlag <> DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    SetEnabledDeleteButton(False)
                    SetEnabledCopyButton(False)
                    SetEnabledPasteButton(objAbbr.EditFlag <> DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted AndAlso Me.IsExistCopyData(objDataEmptyUnder))
                End If
            Case Else
                Me.GetSelectedRowStatus(objDataEmptyAll, objDataEmptyUnder, objDataExist, bolEditAll, bolEnableEdit)
                SetEnabledEditButton(bolEditAll AndAlso bolEnableEdit)
                SetEnabledDeleteButton(Me.IsExistRegistedData(objDataExist))
                SetEnabledCopyButton(Me.IsExistRegistedData(objDataExist) And Me.IsEmptyPastedData(objDataEmptyAll))
                SetEnabledPasteButton(False)
        End Select

        SetEnabledFindButton(myEntryCount <> 0)
    End Sub

End Class
End Namespace
