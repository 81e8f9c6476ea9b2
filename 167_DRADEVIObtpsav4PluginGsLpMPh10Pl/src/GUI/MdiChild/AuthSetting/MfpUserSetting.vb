' Lists the loaded device's authentication users as a two-column table of number and name, for
' viewing only. The constructor reads the users once from the device's DeviceData, and the class
' never refreshes the list.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.Library

Namespace GUI.MdiChild.AuthSetting
    ''' <summary>
    ''' The user list of the authentication settings: one row per registered user (number, name).
    ''' </summary>
    Public Class MfpUserSetting
        Inherits AbstractMfpView

        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend lblTitleUser As New Label With {.Name = "lblTitleUser", .Left = 8, .Top = 6, .AutoSize = True}
        ''' <summary>
        ''' Details view with full-row select shows both columns and selects whole rows.
        ''' </summary>
        Friend lstUser As New ListView With {.Name = "lstUser", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV322.CDevice)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo)
            lblTitleUser.Text = CResource.GetResource("GUI.MdiChild.AuthSetting.MfpUserSetting.pnlTitle.lblTitleUser", "", "") ' User List (This display is not for setting)
            lstUser.Columns.Add(CResource.GetResource("ListColumn_No", "", ""), 60)             ' No.
            lstUser.Columns.Add(CResource.GetResource("ListColumn_UserName", "", ""), 240)     ' User Name
            pnlTitle.Controls.Add(lblTitleUser)
            ' Because the title panel is added after the list, it is docked first and holds the
            ' top, and the list fills below it.
            Me.Controls.AddRange(New Control() {lstUser, pnlTitle})
            For Each objUser As DataObjectV322.Device.UserAuth.CUserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection
                ' Users flagged NotRegistered or Deleted are not listed; every other flag is.
                If objUser.EditFlag = CEnumDefine.EEditFlag.NotRegistered OrElse objUser.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                ' The values come from each user's AuthUserSetting, AuthNo then UserName, in the
                ' same order as the columns.
                lstUser.Items.Add(New ListViewItem(New String() {objUser.AuthUserSetting.AuthNo, objUser.AuthUserSetting.UserName}))
            Next
        End Sub

    End Class
End Namespace
