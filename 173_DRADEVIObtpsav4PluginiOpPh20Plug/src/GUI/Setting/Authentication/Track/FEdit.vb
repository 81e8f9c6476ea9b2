' Plug-ins 174, 172, 037 and 169 compile this file too, each with its constant defined: their device data are V6.7's, V4.0's, V4.0.1's and V3.4.5's (MfpData).
#If IT5PH33PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#ElseIf IOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#ElseIf MITALIOPLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
#ElseIf GSMIOPPH10PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#End If

Namespace GUI.Setting.Authentication.Track
    ''' <summary>
    ''' The account-track editor: the track's ID and name, password, track information, permitted
    ''' functions (colour and black-and-white print, colour send), its output limits with the
    ''' counter clear, and its box limit, through the parts' own controls. For several tracks at
    ''' once (single mode off) the ID and name are not edited, and a field the tracks differ in is
    ''' edited once its Edit box is ticked: the controls leave in EditState what the page moves to
    ''' each track. OK keeps the edit in EditTrackInfo.
    ''' </summary>
    Public Class FEdit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblTrackID As New Label With {.Name = "lblTrackID", .Left = 12, .Top = 16, .AutoSize = True}
        Friend txtTrackID As New TextBox With {.Name = "txtTrackID", .Left = 128, .Top = 12, .Width = 220}
        Friend lblTrackName As New Label With {.Name = "lblTrackName", .Left = 12, .Top = 44, .AutoSize = True}
        Friend txtTrackName As New TextBox With {.Name = "txtTrackName", .Left = 128, .Top = 40, .Width = 220}
        Friend uctlPassword As New UserControl.UCtlInputText With {.Name = "uctlPassword", .Left = 12, .Top = 68, .Width = 480, .PasswordChar = "*"c}
        Friend uctlTrackInfo As New UserControl.UCtlInputText With {.Name = "uctlTrackInfo", .Left = 12, .Top = 96, .Width = 480}
        Friend lblFunction As New Label With {.Name = "lblFunction", .Left = 12, .Top = 128, .AutoSize = True}
        Friend uctlFunction As New UserControl.UCtlCheckList With {.Name = "uctlFunction", .Left = 128, .Top = 128, .Width = 364, .Height = 64}
#If Not IT5PH33PLUGIN Then
        ' Plug-in 174's part holds no limit controls for its V6.7 tracks.
        Friend uctlLimit As New UserControl.UCtlLimitSettingAll With {.Name = "uctlLimit", .Left = 12, .Top = 200}
        Friend uctlBoxLimit As New UserControl.UCtlLimitSettingNum With {.Name = "uctlBoxLimit", .Left = 12, .Top = 364}
#End If
        Friend WithEvents btnOK_Acs As New Button With {.Name = "btnOK_Acs", .Left = 388, .Top = 444, .Width = 88}
        Friend btnCancel_Acs As New Button With {.Name = "btnCancel_Acs", .Left = 484, .Top = 444, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myEditTrackInfo As MfpData.Device.UserAuth.CTrackInfo
        Private mySingle As Boolean
        ' The fields' edit states: the page's when several tracks are edited, else each field is the track's own.
        Private myEditState As New Parameter.CTrackEditState

        Public Property ListIndex() As Integer
        Public Property OriginalTrackInfo() As MfpData.Device.UserAuth.CTrackInfo
        Public Property TrackBoxCount() As Integer

        Public Property EditState() As Parameter.CTrackEditState
            Get
                Return myEditState
            End Get
            Set(ByVal value As Parameter.CTrackEditState)
                myEditState = value
            End Set
        End Property

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _Single As Boolean)
            mySingle = _Single
            Me.Name = "FEdit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(584, 480)
            Me.Controls.AddRange(New Control() {lblTrackID, txtTrackID, lblTrackName, txtTrackName, uctlPassword, uctlTrackInfo, lblFunction, uctlFunction, btnOK_Acs, btnCancel_Acs})
            Me.AcceptButton = btnOK_Acs
            Me.CancelButton = btnCancel_Acs
            txtTrackID.Enabled = _Single
            txtTrackName.Enabled = _Single
            CFormUtility.SetControlStyle(Me, ToolTip1)
            For Each uctl As Control In New Control() {uctlPassword, uctlTrackInfo}
                CFormUtility.SetControlStyle(uctl, ToolTip1)
            Next
#If Not IT5PH33PLUGIN Then
            Me.Controls.AddRange(New Control() {uctlLimit, uctlBoxLimit})
            uctlLimit.InitControl(New Define.Objects.Auth.CTrackSetting, ToolTip1)
            With uctlLimit
                For Each uctl As Control In New Control() {uctlLimit, uctlBoxLimit, .ControlTotalSetting, .ControlColorSetting, .ControlBwSetting, uctlBoxLimit.ControlBoxSetting}
                    CFormUtility.SetControlStyle(uctl, ToolTip1)
                Next
                .ControlTotalSetting.TitleLabel = GetText("lblTotal")
                .ControlColorSetting.TitleLabel = GetText("lblColor")
                .ControlBwSetting.TitleLabel = GetText("lblBw")
                ' The colour and black-and-white rows, hidden by the control's designer, as the page lists both limits.
                .ControlColorSetting.Visible = True
                .ControlBwSetting.Visible = True
            End With
#End If
            uctlPassword.LabelTitle = GetText("lblPassword")
            uctlTrackInfo.LabelTitle = GetText("lblTrackInfo")
            uctlPassword.LabelSupplement = ""
            uctlTrackInfo.LabelSupplement = ""
        End Sub

        Private Shared Function GetText(ByVal strName As String) As String
            Return CResource.GetResource("GUI.Setting.Authentication.Track.FEdit." & strName, "", "")
        End Function

        Public Property EditTrackInfo() As MfpData.Device.UserAuth.CTrackInfo
            Get
                Return myEditTrackInfo
            End Get
            Set(ByVal value As MfpData.Device.UserAuth.CTrackInfo)
                myEditTrackInfo = value
                txtTrackID.Text = value.TrackSetting.TrackID
                txtTrackName.Text = value.TrackSetting.TrackName
            End Set
        End Property

        ''' <summary>The fields are shown once the page has handed the original and the box count.</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            With myEditTrackInfo.TrackSetting
                uctlPassword.SetData(.TrackPassword, myEditState.PasswordText)
                uctlTrackInfo.SetData(.TrackInfo, myEditState.TrackInfoText)
                uctlFunction.BeginUpdate()
                uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_ColorPrint, .ColorPrint.IsPrint, myEditState.ColorEnabledCheck)
                uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_BwPrint, .BwPrint.IsPrint, myEditState.BwEnabledCheck)
                uctlFunction.SetData(UserControl.UCtlCheckList.ITEM_ColorSend, .ColorSend.IsSend, myEditState.ColorSendEnabledCheck)
                uctlFunction.EndUpdate()
#If Not IT5PH33PLUGIN Then
                uctlLimit.SetData(myEditTrackInfo.TrackSetting, myEditTrackInfo.TrackCounter, myEditTrackInfo.IsExecuteCounterClear, OriginalTrackInfo.TrackSetting, myEditState.LimitSetting, myEditTrackInfo.IsDisplayValue)
                uctlBoxLimit.InitControl(New Define.Objects.Auth.CTrackSetting, TrackBoxCount, ToolTip1)
                uctlBoxLimit.SetData(myEditTrackInfo.TrackSetting, OriginalTrackInfo.TrackSetting, myEditState.BoxLimitSetting, TrackBoxCount)
#End If
            End With
            MyBase.OnLoad(e)
        End Sub

        Private Sub btnOK_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click
            With myEditTrackInfo.TrackSetting
                If mySingle Then
                    .TrackID = txtTrackID.Text
                    .TrackName = txtTrackName.Text
                End If
                uctlPassword.GetData(.TrackPassword, myEditState.PasswordText)
                uctlTrackInfo.GetData(.TrackInfo, myEditState.TrackInfoText)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_ColorPrint, .ColorPrint.IsPrint, myEditState.ColorEnabledCheck)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_BwPrint, .BwPrint.IsPrint, myEditState.BwEnabledCheck)
                uctlFunction.GetData(UserControl.UCtlCheckList.ITEM_ColorSend, .ColorSend.IsSend, myEditState.ColorSendEnabledCheck)
#If Not IT5PH33PLUGIN Then
                uctlLimit.GetData(myEditTrackInfo.TrackSetting, myEditTrackInfo.IsExecuteCounterClear, myEditState.LimitSetting)
                uctlBoxLimit.GetData(myEditTrackInfo.TrackSetting, myEditState.BoxLimitSetting)
#End If
            End With
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
