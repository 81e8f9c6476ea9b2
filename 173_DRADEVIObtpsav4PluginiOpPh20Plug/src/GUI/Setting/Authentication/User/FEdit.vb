' Plug-in 174 compiles this file too, with IT5PH33PLUGIN defined: its device data are V6.7's (MfpData).
#If IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If

Namespace GUI.Setting.Authentication.User
    ''' <summary>
    ''' The user editor: the user's name and password. For several users at once (single mode
    ''' off) only the password is edited. OK keeps the edit in EditUserInfo.
    ''' </summary>
    Public Class FEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblUserName As New Label With {.Name = "lblUserName", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtUserName As New TextBox With {.Name = "txtUserName", .Left = 140, .Top = 12, .Width = 220}
        Friend lblPassword As New Label With {.Name = "lblPassword", .Left = 12, .Top = 48, .AutoSize = True}
        Friend txtPassword As New TextBox With {.Name = "txtPassword", .Left = 140, .Top = 44, .Width = 220, .UseSystemPasswordChar = True}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 180, .Top = 84, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 276, .Top = 84, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myEditUserInfo As MfpData.Device.UserAuth.CUserInfo
        Private mySingle As Boolean

        Public Property ListIndex() As Integer
        Public Property TrackInfoCollection() As MfpData.Device.UserAuth.CTrackInfoCollection
        Public Property OriginalUserInfo() As MfpData.Device.UserAuth.CUserInfo
        Public Property UserBoxCount() As Integer
#If Not IT5PH33PLUGIN Then
        ' Plug-in 174 edits one user at a time (its part holds no CUserEditState).
        Public Property EditState() As Parameter.CUserEditState
#End If

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _Single As Boolean)
            mySingle = _Single
            Me.Name = "FEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 124)
            Me.Controls.AddRange(New Control() {lblUserName, txtUserName, lblPassword, txtPassword, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            txtUserName.Enabled = _Single
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property EditUserInfo() As MfpData.Device.UserAuth.CUserInfo
            Get
                Return myEditUserInfo
            End Get
            Set(ByVal value As MfpData.Device.UserAuth.CUserInfo)
                myEditUserInfo = value
                txtUserName.Text = value.AuthUserSetting.UserName
                txtPassword.Text = value.AuthUserSetting.Password
            End Set
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            With myEditUserInfo.AuthUserSetting
                If mySingle Then .UserName = txtUserName.Text
                .Password = txtPassword.Text
            End With
#If Not IT5PH33PLUGIN Then
            ' Editing several at once, the password typed here goes to each of them.
            If Not mySingle AndAlso txtPassword.Modified Then EditState.PasswordText.CheckState = CheckState.Checked
#End If
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
