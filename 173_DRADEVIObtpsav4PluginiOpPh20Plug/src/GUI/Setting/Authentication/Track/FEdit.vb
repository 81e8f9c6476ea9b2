' Plug-in 174 compiles this file too, with IT5PH33PLUGIN defined: its device data are V6.7's (MfpData).
#If IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If

Namespace GUI.Setting.Authentication.Track
    ''' <summary>
    ''' The account-track editor: the track's ID, name and password. For several tracks at once
    ''' (single mode off) only the password is edited. OK keeps the edit in EditTrackInfo.
    ''' </summary>
    Public Class FEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblTrackID As New Label With {.Name = "lblTrackID", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtTrackID As New TextBox With {.Name = "txtTrackID", .Left = 140, .Top = 12, .Width = 220}
        Friend lblTrackName As New Label With {.Name = "lblTrackName", .Left = 12, .Top = 48, .AutoSize = True}
        Friend txtTrackName As New TextBox With {.Name = "txtTrackName", .Left = 140, .Top = 44, .Width = 220}
        Friend lblPassword As New Label With {.Name = "lblPassword", .Left = 12, .Top = 80, .AutoSize = True}
        Friend txtPassword As New TextBox With {.Name = "txtPassword", .Left = 140, .Top = 76, .Width = 220, .UseSystemPasswordChar = True}
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 180, .Top = 116, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 276, .Top = 116, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myEditTrackInfo As MfpData.Device.UserAuth.CTrackInfo
        Private mySingle As Boolean

        Public Property ListIndex() As Integer
        Public Property OriginalTrackInfo() As MfpData.Device.UserAuth.CTrackInfo
        Public Property TrackBoxCount() As Integer
        Public Property EditState() As Parameter.CTrackEditState

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _Single As Boolean)
            mySingle = _Single
            Me.Name = "FEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 156)
            Me.Controls.AddRange(New Control() {lblTrackID, txtTrackID, lblTrackName, txtTrackName, lblPassword, txtPassword, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            txtTrackID.Enabled = _Single
            txtTrackName.Enabled = _Single
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Public Property EditTrackInfo() As MfpData.Device.UserAuth.CTrackInfo
            Get
                Return myEditTrackInfo
            End Get
            Set(ByVal value As MfpData.Device.UserAuth.CTrackInfo)
                myEditTrackInfo = value
                txtTrackID.Text = value.TrackSetting.TrackID
                txtTrackName.Text = value.TrackSetting.TrackName
                txtPassword.Text = value.TrackSetting.TrackPassword
            End Set
        End Property

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            With myEditTrackInfo.TrackSetting
                If mySingle Then
                    .TrackID = txtTrackID.Text
                    .TrackName = txtTrackName.Text
                End If
                .TrackPassword = txtPassword.Text
            End With
            ' Editing several at once, the password typed here goes to each of them.
            If Not mySingle AndAlso txtPassword.Modified Then EditState.PasswordText.CheckState = CheckState.Checked
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
