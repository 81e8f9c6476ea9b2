' Applies the settings of a track or user template to every item in a collection. Each shared
' method first resolves one template. If the current template's auto-apply flag is set, it
' converts that template's default entry. Otherwise it shows a template list dialog and converts
' the entry the user picked. When no template results, the collection is left as it was; otherwise
' the template's print, send, limit and function settings are written onto each item in place.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V50toV71.UserAuth

Namespace GUI.Main.Controls
    ''' <summary>
    ''' Holds no state; both methods are shared and work only on the arguments they receive.
    ''' </summary>
    Public Class CTemplateAccess
        ''' <summary>
        ''' Edits objTrackCollection in place. The template is resolved before the loop, so
        ''' cancelling the dialog changes no track.
        ''' </summary>
        Public Shared Sub SelectTrack(ByVal objTrackCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice, ByVal objParameterInfo As CParameterInfo)
            Dim objNowTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = objParameterInfo.FDeviceView.GetTemplate
            Dim objTemplateTrack As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo = Nothing
            ' The default index is read from TrackTemplateList but used to pick the entry in
            ' TrackTemplateListV50, so the result depends on both lists keeping the same
            ' positions.
            If objNowTemplate.TrackTemplateAutoApply Then
                ' Converts the V50 template entry into the V71 track object that the loop below
                ' reads from.
                objTemplateTrack = CTrack.ConvertItem(objNowTemplate.TrackTemplateListV50(objNowTemplate.TrackTemplateList.DefaultIndex).Template, Nothing, objDeviceInfo.IsMonoMachine)
            Else
                Dim FormSelecteTemplate As New Track.Template.FList(objParameterInfo, objDeviceInfo, False)
                If FormSelecteTemplate.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    objTemplateTrack = CTrack.ConvertItem(FormSelecteTemplate.SelectedTemplateV50.Template, Nothing, objDeviceInfo.IsMonoMachine)
                End If
                ' The chosen template has already been converted above, so disposing the form here
                ' loses nothing, whether or not OK was pressed.
                FormSelecteTemplate.Dispose()
                FormSelecteTemplate = Nothing
            End If

            ' Reached with Nothing only when the dialog closed without OK; no track is touched.
            If objTemplateTrack Is Nothing Then Return

            ' Every track receives the same values, so the template acts as a bulk setting; an
            ' empty collection simply does nothing.
            For Each objTrack As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo In objTrackCollection
                With objTrack.TrackSetting
                    ' The print and send on/off flags are set here, and the ColorPrint and BwPrint
                    ' limits are set in the With blocks below, so both parts of each setting come
                    ' from the template.
                    .ColorPrint.IsPrint = objTemplateTrack.TrackSetting.ColorPrint.IsPrint
                    .BwPrint.IsPrint = objTemplateTrack.TrackSetting.BwPrint.IsPrint
                    .ColorSend.IsSend = objTemplateTrack.TrackSetting.ColorSend.IsSend
                    With .TotalPrint
                        .IsLimitOn = objTemplateTrack.TrackSetting.TotalPrint.IsLimitOn
                        .LimitValue = objTemplateTrack.TrackSetting.TotalPrint.LimitValue
                    End With
                    With .ColorPrint
                        .IsLimitOn = objTemplateTrack.TrackSetting.ColorPrint.IsLimitOn
                        .LimitValue = objTemplateTrack.TrackSetting.ColorPrint.LimitValue
                    End With
                    With .BwPrint
                        .IsLimitOn = objTemplateTrack.TrackSetting.BwPrint.IsLimitOn
                        .LimitValue = objTemplateTrack.TrackSetting.BwPrint.LimitValue
                    End With
                    ' FunctionLimit is replaced as a whole with the template's Copy result,
                    ' whereas SelectUser sets each function flag one by one.
                    .FunctionLimit = objTemplateTrack.TrackSetting.FunctionLimit.Copy
                End With
            Next objTrack

        End Sub

        ''' <summary>
        ''' Follows the same flow as SelectTrack, but for users. oAppOption is used only by
        ''' CUser.ConvertItem when the template entry is converted.
        ''' </summary>
        Public Shared Sub SelectUser(ByVal objUserCollection As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice, ByVal objParameterInfo As CParameterInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
            Dim objNowTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = objParameterInfo.FDeviceView.GetTemplate
            Dim objTemplateUser As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo = Nothing
            If objNowTemplate.UserTemplateAutoApply Then
                ' As in SelectTrack, the index comes from UserTemplateList but selects the entry
                ' in UserTemplateListV50.
                objTemplateUser = CUser.ConvertItem(objNowTemplate.UserTemplateListV50(objNowTemplate.UserTemplateList.DefaultIndex).Template, Nothing, oAppOption, objDeviceInfo.IsMonoMachine)
            Else
                Dim FormSelecteTemplate As New User.Template.FList(objParameterInfo, objDeviceInfo, False)
                If FormSelecteTemplate.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    objTemplateUser = CUser.ConvertItem(FormSelecteTemplate.SelectedTemplateV50.Template, Nothing, oAppOption, objDeviceInfo.IsMonoMachine)
                End If
                ' Disposed after the converted user has been taken from SelectedTemplateV50, so
                ' nothing from the form is used afterwards.
                FormSelecteTemplate.Dispose()
                FormSelecteTemplate = Nothing
            End If

            ' A cancelled dialog leaves every user unchanged.
            If objTemplateUser Is Nothing Then Return

            For Each oUser As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In objUserCollection
                With oUser.AuthUserSetting
                    .ColorPrint.IsPrint = objTemplateUser.AuthUserSetting.ColorPrint.IsPrint
                    .BwPrint.IsPrint = objTemplateUser.AuthUserSetting.BwPrint.IsPrint
                    .ColorSend.IsSend = objTemplateUser.AuthUserSetting.ColorSend.IsSend
                    ' Flags are copied onto the user's existing FunctionLimit object, so any
                    ' FunctionLimit member not listed here keeps its previous value.
                    With .FunctionLimit
                        .IsEnableCopy = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableScan = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnableScan
                        .IsEnableFaxSend = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnableBox
                        .IsEnablePrint = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnablePrintSend = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableScanToUsb = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableWebBrowser = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableUsbRead = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableAuthDevice = objTemplateUser.AuthUserSetting.FunctionLimit.IsEnableAuthDevice
                        .EnableCopy2 = objTemplateUser.AuthUserSetting.FunctionLimit.EnableCopy2
                        .EnableFaxSend2 = objTemplateUser.AuthUserSetting.FunctionLimit.EnableFaxSend2
                        .EnablePrint2 = objTemplateUser.AuthUserSetting.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = objTemplateUser.AuthUserSetting.FunctionLimit.EnablePrintSend2
                        .EnableScan2 = objTemplateUser.AuthUserSetting.FunctionLimit.EnableScan2
                        .EnableAddressManualInput = objTemplateUser.AuthUserSetting.FunctionLimit.EnableAddressManualInput
                        .EnableFileUpload = objTemplateUser.AuthUserSetting.FunctionLimit.EnableFileUpload
                        .EnableFileDownload = objTemplateUser.AuthUserSetting.FunctionLimit.EnableFileDownload
                    End With
                    ' The on/off state and the value are copied together for each limit, so a
                    ' user's old LimitValue does not remain once IsLimitOn changes.
                    With .TotalPrint
                        .IsLimitOn = objTemplateUser.AuthUserSetting.TotalPrint.IsLimitOn
                        .LimitValue = objTemplateUser.AuthUserSetting.TotalPrint.LimitValue
                    End With
                    With .ColorPrint
                        .IsLimitOn = objTemplateUser.AuthUserSetting.ColorPrint.IsLimitOn
                        .LimitValue = objTemplateUser.AuthUserSetting.ColorPrint.LimitValue
                    End With
                    With .BwPrint
                        .IsLimitOn = objTemplateUser.AuthUserSetting.BwPrint.IsLimitOn
                        .LimitValue = objTemplateUser.AuthUserSetting.BwPrint.LimitValue
                    End With
                End With
            Next oUser

        End Sub
    End Class
End Namespace
