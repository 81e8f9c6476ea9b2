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
    ''' Asks again for the device's administrator password (twice, to confirm). OK hands back a
    ''' copy of DeviceManagementInfo with the password and the choice to save it.
    ''' </summary>
    Public Class AdminPasswordInputView
        Inherits Form

        Private m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Private ReadOnly lblDescription As New Label With {.Name = "lblDescription"}
        Private ReadOnly lblDeviceAddr As New Label
        Private ReadOnly lblAdminPassword As New Label With {.Name = "lblAdminPassword_Acs"}
        Private ReadOnly lblAdminPasswordConf As New Label With {.Name = "lblAdminPasswordConf_Acs"}
        Private ReadOnly txtPassword As New TextBox
        Private ReadOnly txtPasswordConfirm As New TextBox
        Private ReadOnly chkSave As New CheckBox
        Private WithEvents btnOK As New Button
        Private ReadOnly btnCancel As New Button

        Public Sub New()
            Me.Name = "AdminPasswordInputView"
            Me.Text = "Administrator password"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ClientSize = New Drawing.Size(360, 190)
            lblDescription.SetBounds(12, 12, 336, 32)
            lblDeviceAddr.Name = "lblDeviceAddr"
            lblDeviceAddr.SetBounds(12, 48, 336, 20)
            lblAdminPassword.SetBounds(12, 77, 140, 20)
            txtPassword.Name = "txtPassword"
            txtPassword.UseSystemPasswordChar = True
            txtPassword.SetBounds(158, 74, 190, 20)
            lblAdminPasswordConf.SetBounds(12, 103, 140, 20)
            txtPasswordConfirm.Name = "txtPasswordConfirm"
            txtPasswordConfirm.UseSystemPasswordChar = True
            txtPasswordConfirm.SetBounds(158, 100, 190, 20)
            chkSave.Name = "chkSave"
            chkSave.Text = "Save the password"
            chkSave.SetBounds(12, 128, 336, 20)
            btnOK.Name = "btnOK"
            btnOK.Text = "OK"
            btnOK.SetBounds(192, 158, 75, 25)
            btnCancel.Name = "btnCancel"
            btnCancel.Text = "Cancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnCancel.SetBounds(273, 158, 75, 25)
            Me.Controls.AddRange(New Control() {lblDescription, lblDeviceAddr, lblAdminPassword, txtPassword, lblAdminPasswordConf, txtPasswordConfirm, chkSave, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Logger.CResourceUtility.SetFormText(Me)
        End Sub

        Public Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value.Copy()
                lblDeviceAddr.Text = value.HostAddress
                chkSave.Checked = value.AdminInfo.SavePassword
            End Set
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            If txtPassword.Text <> txtPasswordConfirm.Text Then
                txtPasswordConfirm.Focus()
                Return
            End If
            m_DeviceManagementInfo.AdminInfo.Password = txtPassword.Text
            m_DeviceManagementInfo.AdminInfo.SavePassword = chkSave.Checked
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
