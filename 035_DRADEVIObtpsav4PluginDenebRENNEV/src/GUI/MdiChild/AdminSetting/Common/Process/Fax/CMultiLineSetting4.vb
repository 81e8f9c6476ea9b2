' Shared helpers that let generic admin-setting screen code work on the fourth fax line panel
' without knowing its type. Every public method casts the passed Control to MfpMultiLineSetting4.
' It then picks one of nine child controls by the TypeAdminSetting value. Initialisation fills
' each child with its validation define item and its list of choices, and the readers return a
' child's stored value, its shown text, or the original device default for the same setting. Edits
' go back to a device setting through the panel's own GUIToObject, and the validation ranges come
' from GetDefineItem, where the device's fax market area can narrow them.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports Permanent = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports PsaDefine = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
Public Class CMultiLineSetting4

    ''' <summary>
    ''' Upper limits that GetDefineItem writes onto the number-of-receive define item, chosen by the
    ''' device's fax market area.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
    Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
    Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

    ''' <summary>
    ''' Cast used by every method: a control of another type raises InvalidCastException, and
    ''' Nothing passes through so the caller's With block fails on its first member access.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpMultiLineSetting4
        Return CType(objControl, MfpMultiLineSetting4)
    End Function

    ''' <summary>
    ''' Returns the chosen child's stored value (GetValue); any setting outside the nine handled
    ''' leaves the result as an empty string rather than raising an error.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        Dim objControlType As MfpMultiLineSetting4 = GetControlType(objControl)
        With objControlType
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                strResult = .ctlLine4Setting.GetValue()

            Case CConst.TypeAdminSetting.ctlFaxIdName4
                strResult = .ctlFaxIdName4.GetValue()

            Case CConst.TypeAdminSetting.ctlDialType4th
                strResult = .ctlDialType4th.GetValue()

            Case CConst.TypeAdminSetting.ctlRingPattern4th
                strResult = .ctlRingPattern4th.GetValue()

            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                strResult = .ctlNumberOfReceive4th.GetValue()

            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                strResult = .ctlTimeOfReceive4th.GetValue()

            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                ' Lower-cased so its case matches what GetDefaultData returns for the same
                ' setting, which lower-cases the stored on/off flag the same way.
                strResult = .ctlSoundEnable4th.GetValue().ToLower()

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                strResult = .ctlFaxIDMulti4.GetValue()
            Case CConst.TypeAdminSetting.ctlPausetime4th
                strResult = .ctlPausetime4th.GetValue()
            End Select
        End With
        Return strResult
    End Function

    ''' <summary>
    ''' Same dispatch as GetDisplayData but returns each child's displayed text (GetText) instead of
    ''' its stored value; the sound flag is not lower-cased here, and unhandled settings give an
    ''' empty string.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        Dim objControlType As MfpMultiLineSetting4 = GetControlType(objControl)
        With objControlType
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                strResult = .ctlLine4Setting.GetText()

            Case CConst.TypeAdminSetting.ctlFaxIdName4
                strResult = .ctlFaxIdName4.GetText()

            Case CConst.TypeAdminSetting.ctlDialType4th
                strResult = .ctlDialType4th.GetText()

            Case CConst.TypeAdminSetting.ctlRingPattern4th
                strResult = .ctlRingPattern4th.GetText()

            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                strResult = .ctlNumberOfReceive4th.GetText()

            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                strResult = .ctlTimeOfReceive4th.GetText()

            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                strResult = .ctlSoundEnable4th.GetText()

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                strResult = .ctlFaxIDMulti4.GetText()
            Case CConst.TypeAdminSetting.ctlPausetime4th
                strResult = .ctlPausetime4th.GetText()
            End Select
        End With
        Return strResult
    End Function

    ''' <summary>
    ''' Returns the child control itself for the setting, or Nothing for any setting outside the
    ''' nine handled, so callers must check the result before using it.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objResult As Control
        Dim objControlType As MfpMultiLineSetting4 = GetControlType(objControl)
        With objControlType
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                objResult = .ctlLine4Setting

            Case CConst.TypeAdminSetting.ctlFaxIdName4
                objResult = .ctlFaxIdName4

            Case CConst.TypeAdminSetting.ctlDialType4th
                objResult = .ctlDialType4th

            Case CConst.TypeAdminSetting.ctlRingPattern4th
                objResult = .ctlRingPattern4th

            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                objResult = .ctlNumberOfReceive4th

            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                objResult = .ctlTimeOfReceive4th

            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                objResult = .ctlSoundEnable4th

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                objResult = .ctlFaxIDMulti4

            Case CConst.TypeAdminSetting.ctlPausetime4th
                objResult = .ctlPausetime4th

            Case Else
                objControlType = Nothing
                objResult = Nothing
            End Select
        End With
        Return objResult
    End Function

    ''' <summary>
    ''' Reads the default from the original device setting's multi-line block rather than from the
    ''' panel; objControl is used only for the fax ID name case, and unhandled settings return an
    ''' empty string.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        Dim strResult As String = ""
        Dim data As Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
        With data
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                strResult = .LineSetting.Line4Setting

            Case CConst.TypeAdminSetting.ctlFaxIdName4
                ' The sender name default is stored as Default4 in the fax sender block and is
                ' passed through the combo's GetDefaultValue, which is why this case needs the
                ' control instance.
                Dim ctlCombo As UserControl.UCtlAdminCombo = GetControlType(objControl).ctlFaxIdName4
                strResult = ctlCombo.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4)

            Case CConst.TypeAdminSetting.ctlDialType4th
                ' Fourth-line values are read from CircuitParameter4 and MultiLinesFaxID4, while
                ' GetDefineItem validates them against the unnumbered CircuitParameter and
                ' MultiLinesFaxID definitions.
                strResult = .CircuitParameter4.DialType

            Case CConst.TypeAdminSetting.ctlRingPattern4th
                strResult = .CircuitParameter4.RingPattern

            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                strResult = .CircuitParameter4.NumberOfReceive

            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                strResult = .CircuitParameter4.TimeOfReceive

            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                strResult = .CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff.ToString().ToLower()

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                strResult = .MultiLinesFaxID4

            Case CConst.TypeAdminSetting.ctlPausetime4th
                strResult = .CircuitParameter4.Pausetime
            End Select
        End With
        Return strResult
    End Function

    ''' <summary>
    ''' Only ever sets the chosen child visible; it hides none of the others, and an unhandled
    ''' setting changes nothing.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting)

        Dim objControlType As MfpMultiLineSetting4 = GetControlType(objControl)
        With objControlType
            Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                .ctlLine4Setting.Visible = True

            Case CConst.TypeAdminSetting.ctlFaxIdName4
                .ctlFaxIdName4.Visible = True

            Case CConst.TypeAdminSetting.ctlDialType4th
                .ctlDialType4th.Visible = True

            Case CConst.TypeAdminSetting.ctlRingPattern4th
                .ctlRingPattern4th.Visible = True

            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                .ctlNumberOfReceive4th.Visible = True

            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                .ctlTimeOfReceive4th.Visible = True

            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                .ctlSoundEnable4th.Visible = True

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                .ctlFaxIDMulti4.Visible = True

            Case CConst.TypeAdminSetting.ctlPausetime4th
                .ctlPausetime4th.Visible = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Delegates to the panel's own GUIToObject with no per-setting selection here; the setting
    ''' object is handed on ByRef as received.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' Configures each of the nine children; objDevice supplies the sender list, the dial-type
    ''' choices and the market area that shapes the receive-count and receive-time ranges.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
        Dim ctlFaxControl As MfpMultiLineSetting4 = GetControlType(objControl)
        ' The fourth line reuses the second line's item list, matching GetDefineItem's use of the
        ' Line2Setting definition.
        ctlFaxControl.ctlLine4Setting.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlLine4Setting), _
            Utility.CAdmin.GetLine2SettingItemList, ctlFaxControl.ToolTip1, objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)
        ' The sender name combo gets no define item; its choices are built from the device's
        ' current FaxSenderInfoList, read from objDevice rather than from an original setting.
        ctlFaxControl.ctlFaxIdName4.InitControl( _
            Nothing, _
            Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), _
            ctlFaxControl.ToolTip1, objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)
        ctlFaxControl.ctlDialType4th.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlDialType4th), _
            Utility.CAdmin.GetDialType2ndItemList(objDevice), ctlFaxControl.ToolTip1, objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)
        ctlFaxControl.ctlRingPattern4th.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern4th), _
            Utility.CAdmin.GetRingPatternItemList(), ctlFaxControl.ToolTip1, objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)
        ' objDevice is passed so GetDefineItem sets the item's Max to 2, 3 or 15 for this device's
        ' market before the control reads it.
        ctlFaxControl.ctlNumberOfReceive4th.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive4th, objDevice), _
            CConst.ControlType.MAX_DIGIT_LENGTH_1, ctlFaxControl.ToolTip1, objParameterInfo, _
            CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Min and Max are written onto the item GetDefineItem returned before the control is
        ' initialised, so the control receives the market range; for example a Japanese device
        ' gets 4 to 29 and an unlisted market 0 to 45.
        Dim timeOfReceive4th As PsaDefine.CDefineItem
        timeOfReceive4th = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive4th, objDevice)
        Select Case objDevice.WhatIsMyFaxMarketArea()
            Case CEnumDefine.FaxMarketAreaType.FOR_GULF
                timeOfReceive4th.Min = "3"
                timeOfReceive4th.Max = "14"
            Case CEnumDefine.FaxMarketAreaType.FOR_JAPAN
                timeOfReceive4th.Min = "4"
                timeOfReceive4th.Max = "29"
            Case CEnumDefine.FaxMarketAreaType.FOR_MALAYSIA
                timeOfReceive4th.Min = "0"
                timeOfReceive4th.Max = "8"
            Case Else
                timeOfReceive4th.Min = "0"
                timeOfReceive4th.Max = "45"
        End Select

        ctlFaxControl.ctlTimeOfReceive4th.InitControl( _
            timeOfReceive4th, CConst.ControlType.MAX_DIGIT_LENGTH_1, ctlFaxControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ' The monitor-sound switch takes the function setting and no-setting labels instead of a
        ' define item.
        ctlFaxControl.ctlSoundEnable4th.InitControl( _
            objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, ctlFaxControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ctlFaxControl.ctlFaxIDMulti4.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti4), _
            CConst.ControlType.FAX_ID, ctlFaxControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ctlFaxControl.ctlPausetime4th.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlPausetime4th, objDevice), _
            CConst.ControlType.MAX_DIGIT_LENGTH_1, ctlFaxControl.ToolTip1, objParameterInfo, _
            CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
    End Sub

    ''' <summary>
    ''' Looks up the validation item for a setting in the validator's fax multi-line definition; the
    ''' fax ID name and any setting not listed yield Nothing, and objDevice is read only in the
    ''' number-of-receive case.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As CDevice = Nothing) As PsaDefine.CDefineItem
        Dim objResult As PsaDefine.CDefineItem
        Dim data As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting _
            = Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                objResult = data.LineSetting.Line2Setting '4th use 2nd

            Case CConst.TypeAdminSetting.ctlDialType4th
                objResult = data.CircuitParameter.DialType

            Case CConst.TypeAdminSetting.ctlRingPattern4th
                objResult = data.CircuitParameter.RingPattern

            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    ' Max is overwritten on the define item itself: 2 for German, 3 for JP
                    ' business and 15 for any other market. A Nothing device leaves Max as the
                    ' item already holds it.
                    If Not objDevice Is Nothing Then
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            Case CEnumDefine.FaxMarketAreaType.FOR_GERMAN
                                data.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case CEnumDefine.FaxMarketAreaType.FOR_JPBUSINESS
                                data.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case Else
                                data.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    objResult = data.CircuitParameter.NumberOfReceive

            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                objResult = data.CircuitParameter.TimeOfReceive

            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                objResult = data.CircuitParameter.CircuitMonitorSound.Enable

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                objResult = data.MultiLinesFaxID

            Case CConst.TypeAdminSetting.ctlPausetime4th
                objResult = data.CircuitParameter.Pausetime

            Case Else
                data = Nothing
                objResult = Nothing
        End Select
        Return objResult
    End Function

End Class
End Namespace
