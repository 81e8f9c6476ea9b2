Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.MdiChild.DeviceInfo
Partial Public Class MfpDeviceInfo

    ''' <summary>
    ''' Fills the lists: the device's management data, the last access of each loaded function,
    ''' and the printer and scanner status the load read, each with the icon getIconIndex gives.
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
        If m_DeviceInfo.AdminDeviceInfo IsNot Nothing AndAlso m_DeviceInfo.AdminDeviceInfo.StatusInfo IsNot Nothing Then
            With m_DeviceInfo.AdminDeviceInfo.StatusInfo
                Dim printer As New ListViewItem(CResource.GetResource("DeviceInfo_PrinterStatus", "", ""), getIconIndex(.PrinterStatus.StatusByEnum))
                printer.SubItems.Add(.PrinterStatus.GetStatusDisplayString())
                lstDeviceStatus.Items.Add(printer)
                Dim scanner As New ListViewItem(CResource.GetResource("DeviceInfo_ScannerStatus", "", ""), getIconIndex(.ScannerStatus.StatusByEnum))
                scanner.SubItems.Add(.ScannerStatus.GetStatusDisplayString())
                lstDeviceStatus.Items.Add(scanner)
            End With
        End If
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
