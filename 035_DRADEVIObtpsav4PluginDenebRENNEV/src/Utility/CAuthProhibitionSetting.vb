' Supplies the choices shown in drop-down lists for lock and prohibition settings. Each choice
' list is an ArrayList of combo items that pair a stored value with a localized label looked up by
' resource key. Most lists map Boolean text to a permit label and a prohibit label, and one list
' offers three named text values instead. Two helpers pass edited and error checks on to the
' operation-level object given to them.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Library
Namespace Utility
    Public Class CAuthProhibitionSetting
        Public Shared Function GetPriorityJobChangeLockItemList() As ArrayList
            ' CStr(False) and CStr(True) give the text "False" and "True", so each item's value is
            ' Boolean text while its label comes from the resource. Permit is at index 0 and
            ' prohibit at index 1. The same two-item pattern repeats in the other Boolean lock
            ' lists, and each call builds a new ArrayList.
            Return New ArrayList({New Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")),
                                           New Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition"))})
        End Function
        Public Shared Function GetDeleteJobLockItemList() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")),
                                           New Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition"))})
        End Function
        Public Shared Function GetAddressLockItemList() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")),
                                           New Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition"))})
        End Function
        Public Shared Function GetMagnificationLockItemList() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")),
                                           New Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition"))})
        End Function
        Public Shared Function GetFromAddressLockItemList() As ArrayList
            ' Unlike the other lists, the item values here are fixed text keys rather than Boolean
            ' text, so the selected value is "Allow", "FixedAdminAddr" or "PriorityUserAddr".
            Return New ArrayList({New Combo.CComboBoxListItem("Allow", CResource.GetResource("Enabled")),
                                              New Combo.CComboBoxListItem("FixedAdminAddr", CResource.GetResource("Prohibition_AdminAddress")),
                                              New Combo.CComboBoxListItem("PriorityUserAddr", CResource.GetResource("Prohibition_UserAddress"))})
        End Function
        Public Shared Function GetOverlayLockItemList() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")),
                                           New Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition"))})
        End Function
        Public Shared Function GetAuthDataRegisterLockItemList() As ArrayList
            Return New ArrayList({New Combo.CComboBoxListItem(CStr(False), CResource.GetResource("Permission")),
                                           New Combo.CComboBoxListItem(CStr(True), CResource.GetResource("Prohibition"))})
        End Function
        ''' <summary>
        ''' Both helpers only forward to the given object, so a Nothing argument raises a
        ''' NullReferenceException rather than returning False.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objOperationLevel As COperationLevel) As Boolean
            Return objOperationLevel.IsEdited()
        End Function
        Public Shared Function IsError(ByVal objOperationLevel As COperationLevel) As Boolean
            Return objOperationLevel.IsError()
        End Function
    End Class
End Namespace
