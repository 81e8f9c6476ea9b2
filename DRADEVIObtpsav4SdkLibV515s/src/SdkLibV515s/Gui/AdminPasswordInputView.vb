' Shows a device's registration name, address, model and group, and asks for the administrator
' password twice along with a save choice. The caller sets DeviceManagementInfo before showing the
' form. After an OK result, the caller reads the same property back to get the object that carries
' the new password. DialogLayout places the controls, and AddButtons comes last because it fixes
' the form height and applies the resource texts.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV515s.Gui

    ''' <summary>
    ''' 管理者パスワード再入力画面: OK で入力したパスワードを DeviceManagementInfo の写しに設定する。
    ''' </summary>
    Public Class AdminPasswordInputView
        Inherits Form

        Private m_DeviceManagementInfo As CDeviceManagementInfo
        Private ReadOnly lblRegistNameValue As Label
        Private ReadOnly lblDeviceAddrValue As Label
        Private ReadOnly lblModelValue As Label
        Private ReadOnly lblGroupValue As Label
        Private ReadOnly txtPassword As TextBox
        Private ReadOnly txtPasswordConfirm As TextBox
        Private ReadOnly chkSave As CheckBox
        Private WithEvents btnOK As New Button With {.Name = "btnOK_Acs"}

        ''' <summary>
        ''' With the layout cursor starting at 12, the text adds 40, the four info rows 96, the two
        ''' inputs 56 and the check 28. The buttons therefore sit at 236 and the client area is 272
        ''' high.
        ''' </summary>
        Public Sub New()
            Dim layout As New DialogLayout(Me)
            layout.AddText("lblDescription", 36)
            lblRegistNameValue = layout.AddInfo("lblRegistName")
            lblDeviceAddrValue = layout.AddInfo("lblDeviceAddr")
            lblModelValue = layout.AddInfo("lblModel")
            lblGroupValue = layout.AddInfo("lblGroup")
            txtPassword = layout.AddInput("lblAdminPassword_Acs", "txtPassword_No", True)
            txtPasswordConfirm = layout.AddInput("lblAdminPasswordConf_Acs", "txtPasswordConfirm_No", True)
            chkSave = layout.AddCheck("chkSave_Acs")
            layout.AddButtons(btnOK, New Button With {.Name = "btnCancel_Acs"})
        End Sub

        ''' <summary>対象機器の管理情報(OK 後は入力したパスワードを持つ写し)</summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                ' Every member of value is read here, so value must be an instance; the save
                ' checkbox starts from the stored flag.
                m_DeviceManagementInfo = value
                lblRegistNameValue.Text = value.RegisterName
                lblDeviceAddrValue.Text = value.HostAddress
                lblModelValue.Text = value.ModelName
                lblGroupValue.Text = value.GroupName
                chkSave.Checked = value.AdminInfo.SavePassword
            End Set
        End Property

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' On a mismatch the handler returns without setting DialogResult, so the dialog stays
            ' open with focus on the confirmation box. Enter also reaches here, because btnOK is
            ' the AcceptButton and has no DialogResult of its own.
            If txtPassword.Text <> txtPasswordConfirm.Text Then
                txtPasswordConfirm.Focus()
                Return
            End If
            ' The password and save flag are written to the object that Copy returns, and the
            ' property then returns that object rather than the one that was set.
            m_DeviceManagementInfo = m_DeviceManagementInfo.Copy()
            m_DeviceManagementInfo.AdminInfo.Password = txtPassword.Text
            m_DeviceManagementInfo.AdminInfo.SavePassword = chkSave.Checked
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
