' Dialog that shows a device's registered name, address, model and group, and asks for its OpenAPI
' user name, its password typed twice, and whether to save the password. The caller assigns
' DeviceManagementInfoData before showing the dialog. The setter fills the labels and prefills the
' user name and the check box, but not the password boxes. On OK with matching passwords, the
' entries are written into the object returned by Copy(), which then replaces the held object, so
' the caller reads the result back through the same property.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV515s.Gui

    ''' <summary>
    ''' 通信設定画面: 機器の OpenAPI ユーザー名とパスワードを入力し、DeviceManagementInfoData の写しに設定する。
    ''' </summary>
    Public Class FCommunicationSetting
        Inherits Form

        ''' <summary>
        ''' Holds the caller's object until OK succeeds, then the copy carrying the entered values.
        ''' </summary>
        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private ReadOnly lblRegistNameValue As Label
        Private ReadOnly lblDeviceAddrValue As Label
        Private ReadOnly lblModelValue As Label
        Private ReadOnly lblGroupValue As Label
        Private ReadOnly txtOpenApiUserName As TextBox
        Private ReadOnly txtOpenApiPassword As TextBox
        Private ReadOnly txtOpenApiPasswordConfirm As TextBox
        Private ReadOnly chkSavePassword As CheckBox
        ''' <summary>
        ''' WithEvents lets btnOK_Click handle the click; the button has no DialogResult of its own,
        ''' so OK closes the dialog only when the handler sets one.
        ''' </summary>
        Private WithEvents btnOK As New Button With {.Name = "btnOK"}

        Public Sub New()
            Dim layout As New DialogLayout(Me)
            lblRegistNameValue = layout.AddInfo("lblRegistName")
            lblDeviceAddrValue = layout.AddInfo("lblDeviceAddr")
            lblModelValue = layout.AddInfo("lblModel")
            lblGroupValue = layout.AddInfo("lblGroup")
            layout.AddText("lblUserDescription", 36)
            txtOpenApiUserName = layout.AddInput("lblUserName_Acs", "txtOpenApiUserName", False)
            txtOpenApiPassword = layout.AddInput("lblPassword_Acs", "txtOpenApiPassword", True)
            txtOpenApiPasswordConfirm = layout.AddInput("lblPasswordConfirm_Acs", "txtOpenApiPasswordConfirm", True)
            chkSavePassword = layout.AddCheck("chkSavePassword_Acs")
            layout.AddButtons(btnOK, New Button With {.Name = "btnCancel"})
        End Sub

        ''' <summary>対象機器の管理情報(OK 後は入力した OpenAPI 認証情報を持つ写し)</summary>
        Public Property DeviceManagementInfoData() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                ' value must not be Nothing, since its members are read at once; the password
                ' boxes are left as they are.
                m_DeviceManagementInfo = value
                lblRegistNameValue.Text = value.RegisterName
                lblDeviceAddrValue.Text = value.HostAddress
                lblModelValue.Text = value.ModelName
                lblGroupValue.Text = value.GroupName
                txtOpenApiUserName.Text = value.OpenApiInfo.OpenApiUserName
                chkSavePassword.Checked = value.OpenApiInfo.SaveOpenApiUserPassword
            End Set
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' Mismatched entries keep the dialog open with focus on the confirmation box; two
            ' empty boxes count as matching and pass.
            If txtOpenApiPassword.Text <> txtOpenApiPasswordConfirm.Text Then
                txtOpenApiPasswordConfirm.Focus()
                Return
            End If
            ' The entries go into the copy, not into the object the caller assigned.
            m_DeviceManagementInfo = m_DeviceManagementInfo.Copy()
            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = txtOpenApiUserName.Text
            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = txtOpenApiPassword.Text
            m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = chkSavePassword.Checked
            ' Setting DialogResult on a modal form closes it with OK.
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
