' Written for plug-in 176, which holds the server-group pages (MfpServerGroupInfo, MfpICCServerGroupInfo) but no part
' holds their editors: the shortest form the pages call (the group to edit, shown as a dialog), over the choices and
' checks of Utility.CServerGroupInfo (FEditIccServerGroup: Utility.CAuthICCServerGroupInfo). Plug-in 035 compiles
' FEditServerGroup too, with DENEBRENNEVOPH10PLUGIN defined: its names and device data are V7.1's (MfpData).
#If DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#End If

Namespace GUI.Setting.Authentication.AuthServer
    ''' <summary>
    ''' The editor of one server group: its name, its first and second authentication server (those
    ''' no other group uses; "0" for no second one) and whether the device connects to them in turn.
    ''' OK writes them into EditServerGroupInfo once they pass the group's checks.
    ''' </summary>
    Public Class FEditServerGroup
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblServerGroupName_Acs As New Label With {.Name = "lblServerGroupName_Acs", .Text = "Name:", .Left = 12, .Top = 16, .Width = 110}
        Friend txtServerGroupName As New TextBox With {.Name = "txtServerGroupName", .Left = 130, .Top = 12, .Width = 230}
        Friend lblServerSelect1_Acs As New Label With {.Name = "lblServerSelect1_Acs", .Text = "Server 1:", .Left = 12, .Top = 48, .Width = 110}
        Friend cmbServerSelect1 As New ComboBox With {.Name = "cmbServerSelect1", .Left = 130, .Top = 44, .Width = 100, .DropDownStyle = ComboBoxStyle.DropDownList}
        Friend lblServerSelect2_Acs As New Label With {.Name = "lblServerSelect2_Acs", .Text = "Server 2:", .Left = 12, .Top = 80, .Width = 110}
        Friend cmbServerSelect2 As New ComboBox With {.Name = "cmbServerSelect2", .Left = 130, .Top = 76, .Width = 100, .DropDownStyle = ComboBoxStyle.DropDownList}
        Friend rdoRoundRobinEnable As New RadioButton With {.Name = "rdoRoundRobinEnable", .Text = "Round robin", .Left = 12, .Top = 110, .Width = 170}
        Friend rdoRoundRobinDisable As New RadioButton With {.Name = "rdoRoundRobinDisable", .Text = "Fixed order", .Left = 190, .Top = 110, .Width = 170}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 176, .Top = 148, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 272, .Top = 148, .Width = 88, .DialogResult = DialogResult.Cancel}

        Protected myParameterInfo As CParameterInfo
        Protected myDeviceInfo As MfpData.CDevice
        ''' <summary>The group edited, of either kind: both have the members read here.</summary>
        Protected myEditGroup As Object

        Public Property EditServerGroupInfo() As CServerGroupInfo
            Get
                Return CType(myEditGroup, CServerGroupInfo)
            End Get
            Set(ByVal value As CServerGroupInfo)
                myEditGroup = value
            End Set
        End Property

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo
            Me.Name = Me.GetType().Name
            Me.Text = "Server group"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(372, 184)
            Me.Controls.AddRange(New Control() {lblServerGroupName_Acs, txtServerGroupName, lblServerSelect1_Acs, cmbServerSelect1, lblServerSelect2_Acs, cmbServerSelect2, rdoRoundRobinEnable, rdoRoundRobinDisable, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Protected Overridable Function GetServerSelect1ItemList() As ArrayList
            Return Utility.CServerGroupInfo.GetServerSelect1ItemList(myDeviceInfo, EditServerGroupInfo)
        End Function

        Protected Overridable Function GetServerSelect2ItemList() As ArrayList
            Return Utility.CServerGroupInfo.GetServerSelect2ItemList(myDeviceInfo, EditServerGroupInfo)
        End Function

        Protected Overridable Function Validator(ByVal objGroup As Object, ByRef strErrorResource As String) As Boolean
            Return Utility.CServerGroupInfo.Validator(CType(objGroup, CServerGroupInfo), CInt(objGroup.Index) - 1, myDeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList, strErrorResource)
        End Function

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            CFormUtility.SetComboBoxItem(cmbServerSelect1, GetServerSelect1ItemList())
            CFormUtility.SetComboBoxItem(cmbServerSelect2, GetServerSelect2ItemList())
            txtServerGroupName.Text = CStr(myEditGroup.ServerGroupName)
            cmbServerSelect1.SelectedIndex = -1
            If Not String.IsNullOrEmpty(CStr(myEditGroup.ServerSelect1)) Then cmbServerSelect1.SelectedValue = myEditGroup.ServerSelect1
            cmbServerSelect2.SelectedValue = myEditGroup.ServerSelect2
            rdoRoundRobinEnable.Checked = CStr(myEditGroup.ServerGroupConnectSetting) <> CServerGroupInfo.ServerGroupConnectSetting_RoundRobinDisable
            rdoRoundRobinDisable.Checked = Not rdoRoundRobinEnable.Checked
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            Dim objGroup As Object = myEditGroup.Copy()
            objGroup.ServerGroupName = txtServerGroupName.Text
            objGroup.ServerSelect1 = If(cmbServerSelect1.SelectedValue Is Nothing, "", CStr(cmbServerSelect1.SelectedValue))
            objGroup.ServerSelect2 = If(cmbServerSelect2.SelectedValue Is Nothing, "0", CStr(cmbServerSelect2.SelectedValue))
            objGroup.ServerGroupConnectSetting = If(rdoRoundRobinEnable.Checked, CServerGroupInfo.ServerGroupConnectSetting_RoundRobinEnable, CServerGroupInfo.ServerGroupConnectSetting_RoundRobinDisable)
#If DENEBRENNEVOPH10PLUGIN Then
            ' 035's page leaves a registered group's flag to the editor (it marks only empty and deleted ones).
            If objGroup.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Registered Then objGroup.EditFlag = MfpData.Device.Common.CEnumDefine.EEditFlag.Modified
#End If
            Dim strErrorResource As String = ""
            If Not Validator(objGroup, strErrorResource) Then
                Call New CMessageBox(myParameterInfo.MessageBoxTitle).ShowErrorMsg(Me, strErrorResource)
                Return
            End If
            myEditGroup = objGroup
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
