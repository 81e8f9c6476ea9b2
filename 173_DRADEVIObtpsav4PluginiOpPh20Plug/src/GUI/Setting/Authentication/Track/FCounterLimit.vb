' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its names and device data are V6.1.3's (MfpData).
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#End If

Namespace GUI.Setting.Authentication.Track
    ''' <summary>
    ''' Sets the output limits of the target account tracks: a value for total, colour and
    ''' black-and-white, each switched on by its check box. OK checks the values with the
    ''' caller's CResultCounterLimitSetting and hands them to it.
    ''' </summary>
    Public Class FCounterLimit
        Inherits Form

        Friend ToolTip1 As New ToolTip
        ''' <summary>
        ''' Each of the three rows pairs a check box, a value combo and a label; SetControls hands
        ''' all nine to the caller's result object.
        ''' </summary>
        Friend grpAddValue As New GroupBox With {.Name = "grpAddValue", .Left = 12, .Top = 8, .Width = 356, .Height = 116}
        Friend chkLimitTotal_Acs As New CheckBox With {.Name = "chkLimitTotal_Acs", .Left = 12, .Top = 20, .Width = 140}
        Friend cmbLimitTotal As New ComboBox With {.Name = "cmbLimitTotal", .Left = 160, .Top = 20, .Width = 100}
        Friend lblLimitTotalMaxLength As New Label With {.Name = "lblLimitTotalMaxLength", .Left = 268, .Top = 24, .AutoSize = True}
        Friend chkLimitColor_Acs As New CheckBox With {.Name = "chkLimitColor_Acs", .Left = 12, .Top = 50, .Width = 140}
        Friend cmbLimitColor As New ComboBox With {.Name = "cmbLimitColor", .Left = 160, .Top = 50, .Width = 100}
        Friend lblLimitColorMaxLength As New Label With {.Name = "lblLimitColorMaxLength", .Left = 268, .Top = 54, .AutoSize = True}
        Friend chkLimitBw_Acs As New CheckBox With {.Name = "chkLimitBw_Acs", .Left = 12, .Top = 80, .Width = 140}
        Friend cmbLimitBw As New ComboBox With {.Name = "cmbLimitBw", .Left = 160, .Top = 80, .Width = 100}
        Friend lblLimitBwMaxLength As New Label With {.Name = "lblLimitBwMaxLength", .Left = 268, .Top = 84, .AutoSize = True}
        Friend pnlButtons As New Panel With {.Name = "pnlButtons", .Dock = DockStyle.Bottom, .Height = 40}
        ''' <summary>
        ''' OK has no DialogResult of its own. A failed check can then return without closing the
        ''' dialog, and only a valid set of values closes it with OK.
        ''' </summary>
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 8, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 8, .Width = 88, .DialogResult = DialogResult.Cancel}
        Private myParameterInfo As CParameterInfo
        ''' <summary>
        ''' The caller's result object works both ways: it receives the controls in the constructor,
        ''' validates them on OK, and receives the three limits.
        ''' </summary>
        Private myResult As CResultCounterLimitSetting

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _Result As CResultCounterLimitSetting)
            myParameterInfo = _ParameterInfo
            myResult = _Result
            Me.Name = "FCounterLimit"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 176)
            grpAddValue.Controls.AddRange(New Control() {chkLimitTotal_Acs, cmbLimitTotal, lblLimitTotalMaxLength, chkLimitColor_Acs, cmbLimitColor, lblLimitColorMaxLength, chkLimitBw_Acs, cmbLimitBw, lblLimitBwMaxLength})
            pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
            Me.Controls.AddRange(New Control() {grpAddValue, pnlButtons})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' SetControls runs last, once the controls are in place and styled. It gets a fresh
            ' CTrackSetting, and Varidator later checks these same controls.
            myResult.SetControls(cmbLimitTotal, chkLimitTotal_Acs, lblLimitTotalMaxLength, cmbLimitColor, chkLimitColor_Acs, lblLimitColorMaxLength, cmbLimitBw, chkLimitBw_Acs, lblLimitBwMaxLength, New Define.Objects.Auth.CTrackSetting)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' An empty string means the values passed. Any other text is handed to the error
            ' message box and the dialog stays open.
            Dim strError As String = myResult.Varidator()
            If strError <> "" Then
                Call New CMessageBox(myParameterInfo.MessageBoxTitle).ShowErrorMsg(strError, "")
                ' Returning without setting DialogResult keeps the form open so the user can
                ' correct the values.
                Return
            End If
            ' An unticked row stores 0 whatever its combo shows. A ticked row converts its combo
            ' text with CInt and relies on Varidator having accepted it; for example, total ticked
            ' with 500 and colour unticked give 500 and 0.
            myResult.SettingValueTotal = If(chkLimitTotal_Acs.Checked, CInt(cmbLimitTotal.Text), 0)
            myResult.SettingValueColor = If(chkLimitColor_Acs.Checked, CInt(cmbLimitColor.Text), 0)
            myResult.SettingValueBw = If(chkLimitBw_Acs.Checked, CInt(cmbLimitBw.Text), 0)
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
