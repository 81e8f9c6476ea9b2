' The constructor fills the old-model combo from a fixed model list and starts in search mode, and
' rdo_CheckedChanged switches which controls are usable in each mode. Search and the two settings
' dialogs all resolve SysObjectID.dat and TargetIP.dat through SettingPath, so the dialogs and the
' search use the same two files. Found devices are kept on their rows' Tag. Next takes the name
' and address either from that Tag or from the combo and text box, then hands them to
' frmInputPassword.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice.Info

Namespace GUI
''' <summary>
''' First page of the address-book import: the device is picked from an SNMP search over the
''' saved IP ranges (rdoSelectList), or its model and IP address are typed (rdoInputIp). Next asks
''' for the password (frmInputPassword), which reads the data, and closes with Yes; Back closes
''' with No.
''' </summary>
Public Class frmSelectDevice

    ''' <summary>
    ''' The search settings that SearchIPRange.FrmSetting and ObjectIdMask.FrmSetting keep, beside
    ''' this library.
    ''' </summary>
    Private Const SYS_OBJECT_ID_FILE As String = "SysObjectID.dat"
    Private Const TARGET_IP_FILE As String = "TargetIP.dat"

    Private myProcessControl As CDeviceImportController
    Private myMessageBox As Library.FormControl.Popup.DispMsgBox

    Public Sub New(ByVal _ProcessControl As CDeviceImportController)
        MyBase.New()
        InitializeComponent()
        myProcessControl = _ProcessControl
        myMessageBox = New Library.FormControl.Popup.DispMsgBox(myProcessControl.Request.CommonSetting.MessageBoxTitle)
        Library.FormControl.FormInit.SetFormStyle(Me, Library.FormControl.FormInit.FormSizeType.Size_480_360, btnNext, btnCancel, HelpProvider1, myProcessControl.Request.CommonSetting.HelpPath, ToolTip1, False, False)
        For Each model As String In New String() {Constant.CDeviceConst.OLD_DEVICE_PI3502F, Constant.CDeviceConst.OLD_DEVICE_DI850, _
                Constant.CDeviceConst.OLD_DEVICE_CN3101E, Constant.CDeviceConst.OLD_DEVICE_CN3102Pro, Constant.CDeviceConst.OLD_DEVICE_DI3510F, _
                Constant.CDeviceConst.OLD_DEVICE_TSS2, Constant.CDeviceConst.OLD_DEVICE_ARMADA, Constant.CDeviceConst.OLD_DEVICE_8050, _
                Constant.CDeviceConst.OLD_DEVICE_TERRA, Constant.CDeviceConst.OLD_DEVICE_A4MFCS, Constant.CDeviceConst.OLD_DEVICE_NDL3S4S}
            cmbSelectOLDDevice.Items.Add(model)
        Next
        cmbSelectOLDDevice.SelectedIndex = 0
        ' Checking the list mode raises CheckedChanged when it was off, which sets the controls'
        ' enabling for that mode from the start.
        rdoSelectList.Checked = True
    End Sub

    ''' <summary>
    ''' Both settings files sit next to the loaded assembly, not in the working directory.
    ''' </summary>
    Private Shared Function SettingPath(ByVal fileName As String) As String
        Return IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmSelectDevice).Assembly.Location), fileName)
    End Function

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Dim finder As New CFindDeviceWithSNMP(Me, SettingPath(SYS_OBJECT_ID_FILE), SettingPath(TARGET_IP_FILE), _
                                              SNMP.Community.EUnitySelect.Select_NotUnity, myProcessControl.Request.CommonSetting.IsJapan)
        lstDevice.Items.Clear()
        ' A failed search or a Nothing list leaves the list empty, so the count below then shows
        ' 0.
        If finder.Execute() AndAlso finder.FoundDeviceList IsNot Nothing Then
            For Each device As SendDeviceInfo In finder.FoundDeviceList
                Dim item As New ListViewItem(New String() {device.ProductDeviceName, device.IPAddress})
                ' The whole SendDeviceInfo is kept on Tag, so Next can read its name and address
                ' without parsing the row's columns.
                item.Tag = device
                lstDevice.Items.Add(item)
            Next
        End If
        lblListCount.Text = lstDevice.Items.Count.ToString
    End Sub

    Private Sub btnSearchSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchSetting.Click
        Using frm As New FindDeviceWithSNMP.Parameter.SearchIPRange.FrmSetting(SettingPath(TARGET_IP_FILE), myProcessControl.Request.CommonSetting.MessageBoxTitle, myProcessControl.Request.CommonSetting.HelpPath)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Using frm As New FindDeviceWithSNMP.Parameter.ObjectIdMask.FrmSetting(SettingPath(SYS_OBJECT_ID_FILE), myProcessControl.Request.CommonSetting.MessageBoxTitle)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        Dim deviceName As String
        Dim ipAddress As String
        If rdoSelectList.Checked Then
            ' List mode needs a selected row. After the message the handler returns and the form
            ' stays open.
            If lstDevice.SelectedItems.Count = 0 Then
                myMessageBox.ShowMsgWithProduct("Message_Error_No_Select", MessageBoxButtons.OK)
                Exit Sub
            End If
            Dim device As SendDeviceInfo = CType(lstDevice.SelectedItems(0).Tag, SendDeviceInfo)
            deviceName = device.ProductDeviceName
            ipAddress = device.IPAddress
        Else
            ' The typed text is refused only when IsIPAddress rejects it and GetIPAddress also
            ' returns an empty string. Text that fails the first check can therefore still pass
            ' through the second.
            If Library.Check.IP.IsIPAddress(txtIPAddr.Text) <> Library.Check.Status.Result.OK AndAlso _
               Library.Check.SystemNet.GetIPAddress(txtIPAddr.Text) = "" Then
                myMessageBox.ShowMsgWithProduct("Message_No_IP", MessageBoxButtons.OK)
                txtIPAddr.Focus()
                Exit Sub
            End If
            deviceName = CStr(cmbSelectOLDDevice.SelectedItem)
            ' The text is passed on as typed, not as any address the check may have looked up.
            ipAddress = txtIPAddr.Text
        End If

        Using frmpass As New frmInputPassword(myProcessControl)
            frmpass.DeviceName = deviceName
            frmpass.IPAddress = ipAddress
            ' Only an OK from the password form closes this form with Yes. Any other result keeps
            ' the user here to choose again.
            If frmpass.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            End If
        End Using
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' The confirmation's answer becomes the dialog result, so the form closes with that answer
        ' unless it is None.
        Me.DialogResult = myMessageBox.ShowCancelButtonMsg("Message_End_Confirm")
    End Sub

    Private Sub rdo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoSelectList.CheckedChanged, rdoInputIp.CheckedChanged
        ' The two modes are exclusive: the list and Search follow rdoSelectList, while the address
        ' box and model combo follow rdoInputIp.
        lstDevice.Enabled = rdoSelectList.Checked
        btnSearch.Enabled = rdoSelectList.Checked
        txtIPAddr.Enabled = rdoInputIp.Checked
        cmbSelectOLDDevice.Enabled = rdoInputIp.Checked
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        Library.FormControl.FormInit.DoShowHelp(Me, HelpProvider1)
    End Sub

End Class
End Namespace
