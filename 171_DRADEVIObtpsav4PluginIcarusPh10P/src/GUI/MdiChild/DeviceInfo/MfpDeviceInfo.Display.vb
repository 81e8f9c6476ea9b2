' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined.
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#End If
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.DeviceInfo
Partial Public Class MfpDeviceInfo

    ''' <summary>
    ''' Fills the lists: the device's management data, the last access of each loaded function,
    ''' and the printer and scanner states the device reported, each with its state icon.
    ''' </summary>
    Private Sub updateDisplay()
        With m_DeviceManagementInfo
            AddRow(lstDeviceBasicInfo, "DeviceInfo_ModelName", .ModelName)
            AddRow(lstDeviceBasicInfo, "DeviceInfo_RegisterName", .RegisterName)
            AddRow(lstDeviceBasicInfo, "DeviceInfo_HostAddress", .HostAddress)
            AddRow(lstDeviceBasicInfo, "DeviceInfo_SysName", .SysName)
            AddRow(lstDeviceBasicInfo, "DeviceInfo_FWVersion", .FWVersion)
            AddRow(lstDeviceBasicInfo, "DeviceInfo_MacAddress", .MacAddress)
        End With
        For Each config As CLoadConfig In m_DeviceManagementInfo.LoadConfigList
            Dim key As String = LastAccessKey(config.FunctionKind)
            If config.DoLoad AndAlso key <> "" Then
                Dim item As New ListViewItem(CResource.GetResource(key, "", ""))
                SetAccessTime(item, config)
                lstLastAccess.Items.Add(item)
            End If
        Next
        With m_DeviceInfo.AdminDeviceInfo.StatusInfo
            AddRow(lstDeviceStatus, "DeviceInfo_PrinterStatus", .PrinterStatus.State).ImageIndex = getIconIndex(.PrinterStatus.StatusByEnum)
            AddRow(lstDeviceStatus, "DeviceInfo_ScannerStatus", .ScannerStatus.State).ImageIndex = getIconIndex(.ScannerStatus.StatusByEnum)
        End With
    End Sub

    ''' <summary>
    ''' The text of a function the window loads, as the load names it (address book, administrator
    ''' and authentication settings); "" for the others, which the list leaves out.
    ''' </summary>
    Private Shared Function LastAccessKey(ByVal func As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As String
        Select Case func
            Case DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address : Return "Message_LastAccess_AddressSetting"
            Case DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Administrator : Return "Message_LastAccess_AdminSetting"
            Case DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Authentication : Return "Message_LastAccess_AuthSetting"
        End Select
        Return ""
    End Function

    Private Shared Function AddRow(ByVal list As ListView, ByVal key As String, ByVal value As String) As ListViewItem
        Dim item As New ListViewItem(CResource.GetResource(key, "", ""))
        item.SubItems.Add(value)
        list.Items.Add(item)
        Return item
    End Function

End Class
End Namespace
