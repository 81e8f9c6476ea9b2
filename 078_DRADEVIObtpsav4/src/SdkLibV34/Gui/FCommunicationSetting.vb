' Shared by the v4 SdkLibs: SdkLibV322 (107) SdkLibV40, SdkLibV401 and SdkLibV345 compile this file too, with SDKLIBV322, SDKLIBV40, SDKLIBV401 or SDKLIBV345 defined.
#If SDKLIBV322 Then
Namespace SdkLibV322.Gui
#ElseIf SDKLIBV40 Then
Namespace SdkLibV40.Gui
#ElseIf SDKLIBV401 Then
Namespace SdkLibV401.Gui
#ElseIf SDKLIBV345 Then
Namespace SdkLibV345.Gui
#Else
Namespace SdkLibV34.Gui
#End If

    ''' <summary>
    ''' Asks for the device's OpenAPI user name and password (the password twice) after the
    ''' device refused them. OK hands back a copy of DeviceManagementInfoData holding them.
    ''' </summary>
    Public Class FCommunicationSetting
        Inherits Form

        Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Private ReadOnly lblUserDescription As New Label With {.Name = "lblUserDescription"}
        Private ReadOnly lblDeviceAddr As New Label
        Private ReadOnly lblUserName As New Label With {.Name = "lblUserName_Acs"}
        Private ReadOnly lblPassword As New Label With {.Name = "lblPassword_Acs"}
        Private ReadOnly lblPasswordConfirm As New Label With {.Name = "lblPasswordConfirm_Acs"}
        Private ReadOnly txtOpenApiUserName As New TextBox
        Private ReadOnly txtOpenApiPassword As New TextBox
        Private ReadOnly txtOpenApiPasswordConfirm As New TextBox
        Private ReadOnly chkSavePassword As New CheckBox
        Private WithEvents btnOK As New Button
        Private ReadOnly btnCancel As New Button

        Public Sub New()
            Me.Name = "FCommunicationSetting"
            Me.Text = "Communication settings"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Drawing.Size(360, 216)
            lblUserDescription.SetBounds(12, 12, 336, 32)
            lblDeviceAddr.Name = "lblDeviceAddr"
            lblDeviceAddr.SetBounds(12, 48, 336, 20)
            lblUserName.SetBounds(12, 77, 140, 20)
            txtOpenApiUserName.Name = "txtOpenApiUserName"
            txtOpenApiUserName.SetBounds(158, 74, 190, 20)
            lblPassword.SetBounds(12, 103, 140, 20)
            txtOpenApiPassword.Name = "txtOpenApiPassword"
            txtOpenApiPassword.UseSystemPasswordChar = True
            txtOpenApiPassword.SetBounds(158, 100, 190, 20)
            lblPasswordConfirm.SetBounds(12, 129, 140, 20)
            txtOpenApiPasswordConfirm.Name = "txtOpenApiPasswordConfirm"
            txtOpenApiPasswordConfirm.UseSystemPasswordChar = True
            txtOpenApiPasswordConfirm.SetBounds(158, 126, 190, 20)
            chkSavePassword.Name = "chkSavePassword"
            chkSavePassword.Text = "Save the password"
            chkSavePassword.SetBounds(12, 154, 336, 20)
            btnOK.Name = "btnOK"
            btnOK.Text = "OK"
            btnOK.SetBounds(192, 184, 75, 25)
            btnCancel.Name = "btnCancel"
            btnCancel.Text = "Cancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnCancel.SetBounds(273, 184, 75, 25)
            Me.Controls.AddRange(New Control() {lblUserDescription, lblDeviceAddr, lblUserName, txtOpenApiUserName, lblPassword, txtOpenApiPassword, lblPasswordConfirm, txtOpenApiPasswordConfirm, chkSavePassword, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Logger.CResourceUtility.SetFormText(Me)
        End Sub

        Public Property DeviceManagementInfoData() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value.Copy()
                lblDeviceAddr.Text = value.HostAddress
                txtOpenApiUserName.Text = value.OpenApiInfo.OpenApiUserName
                chkSavePassword.Checked = value.OpenApiInfo.SaveOpenApiUserPassword
            End Set
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If txtOpenApiPassword.Text <> txtOpenApiPasswordConfirm.Text Then
                txtOpenApiPasswordConfirm.Focus()
                Return
            End If
            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName = txtOpenApiUserName.Text
            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword = txtOpenApiPassword.Text
            m_DeviceManagementInfo.OpenApiInfo.SaveOpenApiUserPassword = chkSavePassword.Checked
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
