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
    ''' Confirms clearing the counters of the target account tracks (the selected ones, or all
    ''' when none is selected, as the caller's CResultCounterLimitSetting says).
    ''' </summary>
    Public Class FCounterClear
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend lblCounterClear As New Label With {.Name = "lblCounterClear", .Left = 12, .Top = 12, .Width = 356, .Height = 40}
        Friend pnlButtons As New Panel With {.Name = "pnlButtons", .Dock = DockStyle.Bottom, .Height = 40}
        Friend btnOK As New Button With {.Name = "btnOK", .Left = 180, .Top = 8, .Width = 88, .DialogResult = DialogResult.OK}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Left = 276, .Top = 8, .Width = 88, .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice, ByVal _Result As CResultCounterLimitSetting)
            Me.Name = "FCounterClear"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ClientSize = New Drawing.Size(380, 100)
            pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
            Me.Controls.AddRange(New Control() {lblCounterClear, pnlButtons})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            CFormUtility.SetControlStyle(Me, ToolTip1)
            If _Result.Target = CResultCounterLimitSetting.TargetType.SelectedItem Then
                lblCounterClear.Text &= " (" & _Result.SelectedItemCount.ToString() & ")"
            Else
                lblCounterClear.Text &= " (" & _Result.DataCount.ToString() & ")"
            End If
        End Sub

    End Class
End Namespace
