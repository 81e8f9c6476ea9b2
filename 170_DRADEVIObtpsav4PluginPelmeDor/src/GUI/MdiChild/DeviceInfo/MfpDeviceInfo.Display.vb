Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.DeviceInfo
Partial Public Class MfpDeviceInfo

    ''' <summary>
    ''' Fills the lists: the device's management data, and the last access of each loaded
    ''' function. The V3.4 data holds no printer or scanner status, so the status list stays empty.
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

    Private Shared Sub AddRow(ByVal list As ListView, ByVal key As String, ByVal value As String)
        Dim item As New ListViewItem(CResource.GetResource(key, "", ""))
        item.SubItems.Add(value)
        list.Items.Add(item)
    End Sub

End Class
End Namespace
