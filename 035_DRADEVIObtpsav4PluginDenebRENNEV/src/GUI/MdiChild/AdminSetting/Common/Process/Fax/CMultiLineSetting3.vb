' Connects each third-line fax admin setting type to its child control on an MfpMultiLineSetting3
' panel and to the matching device data. Every public helper takes the panel as a plain Control
' and casts it through GetControlType. It then selects on the setting type to read the stored
' value, read the shown text, return the child control, make it visible, or pull a default from
' the device's permanent fax setting. InitControl prepares the child controls with limits from
' GetDefineItem and item lists from Utility.CAdmin, and adjusts ranges by the device's fax market
' area. GUIToObject hands the panel's state back through the panel's own GUIToObject.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
    ''' <summary>
    ''' Holds only shared helpers and string constants, so no per-instance state exists and every
    ''' call works purely on the panel and objects passed in.
    ''' </summary>
    Public Class CMultiLineSetting3
        ''' <summary>
        ''' Upper bounds that GetDefineItem writes into the receive-count define item's Max, chosen
        ''' by market area; DEF_NUMBEROFRECIVE_3 is also reused as the Japan minimum of the receive
        ''' interval in InitControl.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

#Region "Disp_Data"

        ''' <summary>
        ''' Returns the stored value of one child control through GetValue, as opposed to the shown
        ''' text from GetDisplayValue; a setting type that no Case matches returns the empty string
        ''' it started with.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strData As String = ""

            Dim cMfpMultiLineSetting3 As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    strData = cMfpMultiLineSetting3.ctlLine3Setting.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    strData = cMfpMultiLineSetting3.ctlFaxIdName3.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType3rd
                    strData = cMfpMultiLineSetting3.ctlDialType3rd.GetValue()
                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    strData = cMfpMultiLineSetting3.ctlRingPattern3rd.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    strData = cMfpMultiLineSetting3.ctlNumberOfReceive3rd.GetValue()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    strData = cMfpMultiLineSetting3.ctlTimeOfReceive3rd.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    ' Lower-cased so the result has the same letter case as GetDefaultData, which
                    ' lower-cases the enable flag's ToString; a case-sensitive comparison of
                    ' current and default values could otherwise differ only by case.
                    strData = cMfpMultiLineSetting3.ctlSoundEnable3rd.GetValue().ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    strData = cMfpMultiLineSetting3.ctlFaxIDMulti3.GetValue()
                Case CConst.TypeAdminSetting.ctlPausetime3rd
                    strData = cMfpMultiLineSetting3.ctlPausetime3rd.GetValue()
            End Select

            ' Clearing the local reference has no effect on the panel or its child controls.
            cMfpMultiLineSetting3 = Nothing
            Return strData

        End Function

        ''' <summary>
        ''' Same dispatch as GetDisplayData but reads GetText, the text the control shows; unlike
        ''' GetDisplayData, the monitor sound text is returned without lower-casing, and unmatched
        ''' types yield the empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim cMfpMultiLineSetting3 As AdminSetting.Fax.MfpMultiLineSetting3
            Dim strValue As String = ""

            cMfpMultiLineSetting3 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    strValue = cMfpMultiLineSetting3.ctlLine3Setting.GetText()

                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    strValue = cMfpMultiLineSetting3.ctlFaxIdName3.GetText()

                Case CConst.TypeAdminSetting.ctlDialType3rd
                    strValue = cMfpMultiLineSetting3.ctlDialType3rd.GetText()

                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    strValue = cMfpMultiLineSetting3.ctlRingPattern3rd.GetText()

                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    strValue = cMfpMultiLineSetting3.ctlNumberOfReceive3rd.GetText()

                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    strValue = cMfpMultiLineSetting3.ctlTimeOfReceive3rd.GetText()

                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    strValue = cMfpMultiLineSetting3.ctlSoundEnable3rd.GetText()

                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    strValue = cMfpMultiLineSetting3.ctlFaxIDMulti3.GetText()

                Case CConst.TypeAdminSetting.ctlPausetime3rd
                    strValue = cMfpMultiLineSetting3.ctlPausetime3rd.GetText()

            End Select

            cMfpMultiLineSetting3 = Nothing
            Return strValue

        End Function

#End Region

#Region "Get_Control"

        ''' <summary>
        ''' Returns the child control for a setting type by assigning to the function name;
        ''' unmatched types reach Case Else and return Nothing, so callers must check for Nothing
        ''' before using the result.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

            Dim cMfpMultiLineSetting3 As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    GetControl = cMfpMultiLineSetting3.ctlLine3Setting

                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    GetControl = cMfpMultiLineSetting3.ctlFaxIdName3

                Case CConst.TypeAdminSetting.ctlDialType3rd
                    GetControl = cMfpMultiLineSetting3.ctlDialType3rd

                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    GetControl = cMfpMultiLineSetting3.ctlRingPattern3rd

                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    GetControl = cMfpMultiLineSetting3.ctlNumberOfReceive3rd

                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    GetControl = cMfpMultiLineSetting3.ctlTimeOfReceive3rd

                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    GetControl = cMfpMultiLineSetting3.ctlSoundEnable3rd

                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    GetControl = cMfpMultiLineSetting3.ctlFaxIDMulti3

                Case CConst.TypeAdminSetting.ctlPausetime3rd
                    GetControl = cMfpMultiLineSetting3.ctlPausetime3rd

                Case Else
                    cMfpMultiLineSetting3 = Nothing
                    GetControl = Nothing

            End Select

        End Function

#End Region

        ''' <summary>
        ''' Builds the default for comparison from the original device admin setting: most types
        ''' read the third-line fields (Line3Setting, CircuitParameter3, MultiLinesFaxID3) of its
        ''' permanent fax multi-lines setting. The fax ID name is the exception: FaxSender.Default3
        ''' is passed to the panel control's GetDefaultValue, which is why the panel must also be
        ''' supplied. If objOriginalDeviceAdminSetting is Nothing, the first line fails before any
        ''' type is checked; unmatched types return the empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim strDefaultData As String = ""
            Dim objMultiLengSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    strDefaultData = objMultiLengSetting.LineSetting.Line3Setting

                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    ' Only this case touches the panel, so a wrong control type fails here and not
                    ' for the other setting types.
                    strDefaultData = GetControlType(objControl).ctlFaxIdName3.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3)

                Case CConst.TypeAdminSetting.ctlDialType3rd
                    strDefaultData = objMultiLengSetting.CircuitParameter3.DialType

                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    strDefaultData = objMultiLengSetting.CircuitParameter3.RingPattern

                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    strDefaultData = objMultiLengSetting.CircuitParameter3.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    strDefaultData = objMultiLengSetting.CircuitParameter3.TimeOfReceive

                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    ' The enable flag is turned to text and lower-cased, e.g. True becomes "true",
                    ' to match the lower-cased value GetDisplayData returns for the same control.
                    strDefaultData = objMultiLengSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff.ToString.ToLower

                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    strDefaultData = objMultiLengSetting.MultiLinesFaxID3

                Case CConst.TypeAdminSetting.ctlPausetime3rd
                    strDefaultData = objMultiLengSetting.CircuitParameter3.Pausetime

            End Select

            objMultiLengSetting = Nothing
            Return strDefaultData

        End Function

        ''' <summary>
        ''' Only ever sets Visible to True on the matched child control; nothing here hides
        ''' controls, and unmatched types leave the panel untouched.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim cMfpMultiLineSetting3 As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    cMfpMultiLineSetting3.ctlLine3Setting.Visible = True

                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    cMfpMultiLineSetting3.ctlFaxIdName3.Visible = True

                Case CConst.TypeAdminSetting.ctlDialType3rd
                    cMfpMultiLineSetting3.ctlDialType3rd.Visible = True

                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    cMfpMultiLineSetting3.ctlRingPattern3rd.Visible = True

                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    cMfpMultiLineSetting3.ctlNumberOfReceive3rd.Visible = True

                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    cMfpMultiLineSetting3.ctlTimeOfReceive3rd.Visible = True

                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    cMfpMultiLineSetting3.ctlSoundEnable3rd.Visible = True

                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    cMfpMultiLineSetting3.ctlFaxIDMulti3.Visible = True

                Case CConst.TypeAdminSetting.ctlPausetime3rd
                    cMfpMultiLineSetting3.ctlPausetime3rd.Visible = True

            End Select

            cMfpMultiLineSetting3 = Nothing

        End Sub

#Region "Control_To_Object"

        ''' <summary>
        ''' All conversion from controls to the admin setting happens in the panel's own
        ''' GUIToObject; this wrapper only performs the cast, so an object of the wrong type fails
        ''' here.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

#End Region

#Region "Init_Screen"

#Region "Init_Control"
        ''' <summary>
        ''' Sets up each child control with its define item or input kind, its item list, the
        ''' panel's shared ToolTip1 and the parameter info. objDevice supplies the fax sender list
        ''' for the fax ID name items, the dial type items and the market area that shapes the
        ''' receive count and interval ranges. The fax ID name control gets Nothing as its define
        ''' item, matching GetDefineItem, which has no case for that type.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
            Dim cMfpMultiLineSetting3 As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)

            'Line3
            cMfpMultiLineSetting3.ctlLine3Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine3Setting), Utility.CAdmin.getLine2SettingItemList(), cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.YES)

            'FaxId名称
            cMfpMultiLineSetting3.ctlFaxIdName3.InitControl(Nothing, Utility.CAdmin.getFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.YES)

            'ダイヤル回線
            cMfpMultiLineSetting3.ctlDialType3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType3rd), Utility.CAdmin.getDialType2ndItemList(objDevice), cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.YES)

            'ダイヤルパルス比
            cMfpMultiLineSetting3.ctlRingPattern3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern3rd), Utility.CAdmin.getRingPatternItemList(), cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.YES)

            '呼出回数
            cMfpMultiLineSetting3.ctlNumberOfReceive3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive3rd, objDevice), GUI.UserComponent.PsaInputText.ControlType.Half_Size_Character_Number, cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.YES)

            '呼出間隔
            Dim objDpiTimeOfReceive As Define.Objects.Defines.Parameter.CDefineItem
            ' The receive interval range is written onto the define item GetDefineItem returned,
            ' by market area: Japan 3 to 14, Europe and Africa 4 to 29, USA 0 to 8, anything else
            ' 0 to 45. Example: a USA device leaves this block with Min "0" and Max "8".
            objDpiTimeOfReceive = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive3rd, objDevice)
            ' Min and Max are strings, so the values set here are handed to the control as text.
            Select Case objDevice.WhatIsMyFaxMarketArea
                Case CEnumDefine.FaxMarketAreaType.JAPAN
                    objDpiTimeOfReceive.Min = DEF_NUMBEROFRECIVE_3
                    objDpiTimeOfReceive.Max = "14"
                Case CEnumDefine.FaxMarketAreaType.EUROPE_AND_AFRICA
                    objDpiTimeOfReceive.Min = "4"
                    objDpiTimeOfReceive.Max = "29"
                Case CEnumDefine.FaxMarketAreaType.USA
                    objDpiTimeOfReceive.Min = "0"
                    objDpiTimeOfReceive.Max = "8"

                Case Else
                    objDpiTimeOfReceive.Min = "0"
                    objDpiTimeOfReceive.Max = "45"
            End Select
            ' Must come after the Select so the control is initialised with the area-specific
            ' range, not the range the define item held before.
            cMfpMultiLineSetting3.ctlTimeOfReceive3rd.InitControl(objDpiTimeOfReceive, GUI.UserComponent.PsaInputText.ControlType.Half_Size_Character_Number, cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.YES)

            '回線モニター音
            cMfpMultiLineSetting3.ctlSoundEnable3rd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.YES)

            'ダイヤルイン契約時のFaxID
            cMfpMultiLineSetting3.ctlFaxIDMulti3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti3), GUI.UserComponent.PsaInputText.ControlType.Half_Size_Character_Symbol, cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.YES)

            ' GetDefineItem uses objDevice only for the receive count type, so passing it for the
            ' pause time, as for the receive interval, leaves the returned item unchanged.
            cMfpMultiLineSetting3.ctlPausetime3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlPausetime3rd, objDevice), GUI.UserComponent.PsaInputText.ControlType.Half_Size_Character_Number, cMfpMultiLineSetting3.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.YES)
            ' Clearing the local reference leaves the initialised child controls in place on the
            ' panel.
            cMfpMultiLineSetting3 = Nothing

        End Sub

        ''' <summary>
        ''' Looks up the validation define for a setting type in the multi-lines definition from
        ''' Define.Validater. All circuit types read from CircuitParameter and the fax ID from
        ''' MultiLinesFaxID, not from third-line-specific fields. Types with no Case, including
        ''' ctlFaxIdName3, return Nothing. objDevice is optional and is only consulted for the
        ''' receive count.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As CDevice = Nothing) As Define.Objects.Defines.Parameter.CDefineItem
            Dim objMultiLinesSetting As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    GetDefineItem = objMultiLinesSetting.LineSetting.Line2Setting

                Case CConst.TypeAdminSetting.ctlDialType3rd
                    GetDefineItem = objMultiLinesSetting.CircuitParameter.DialType

                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    GetDefineItem = objMultiLinesSetting.CircuitParameter.RingPattern

                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    ' Without a device the Max is not touched at all, so the result depends on
                    ' whatever earlier calls or the definition left in it.
                    If objDevice IsNot Nothing Then
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            Case CEnumDefine.FaxMarketAreaType.CHINA
                                ' China (max 2) and Taiwan (max 3) overwrite the upper bound of
                                ' this define item, other areas set 15. Calls without a device
                                ' keep whatever Max it already holds.
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case CEnumDefine.FaxMarketAreaType.TAIWAN
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case Else
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    ' Returned after any Max change, so the caller gets the adjusted item.
                    ' Example: a CHINA device yields Max "2", a device in any area other than
                    ' China or Taiwan yields Max "15".
                    GetDefineItem = objMultiLinesSetting.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    GetDefineItem = objMultiLinesSetting.CircuitParameter.TimeOfReceive

                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    GetDefineItem = objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable

                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    GetDefineItem = objMultiLinesSetting.MultiLinesFaxID

                Case CConst.TypeAdminSetting.ctlPausetime3rd
                    GetDefineItem = objMultiLinesSetting.CircuitParameter.Pausetime
                ' Covers every type not listed above, so callers such as InitControl receive
                ' Nothing and must be able to pass it on.
                Case Else
                    objMultiLinesSetting = Nothing
                    GetDefineItem = Nothing

            End Select
        End Function



#End Region

#End Region

        ''' <summary>
        ''' DirectCast throws InvalidCastException when the control is not an MfpMultiLineSetting3,
        ''' which makes every public helper fail for another panel type. Nothing passes the cast as
        ''' Nothing, so the failure then comes at the caller's first member access.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As AdminSetting.Fax.MfpMultiLineSetting3
            Return DirectCast(objControl, AdminSetting.Fax.MfpMultiLineSetting3)
        End Function


    End Class
End Namespace
