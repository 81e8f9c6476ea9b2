' Routes each third-fax-line admin setting, chosen by a CConst.TypeAdminSetting value, to one of
' the eight sub-controls of an MfpMultiLineSetting3 control, and maps it to its value in the
' device admin settings. Every public method first casts the passed control with GetControlType
' and then uses a Select Case on the setting type, so any type outside the eight handled ones
' falls through. InitControl must run before the sub-controls are read, because it gives each one
' its define item, item list, tooltip and range. GetDefineItem supplies those define items from
' DefDevicePermanentSetting_Fax.MultiLinesSetting and, for some items, adjusts limits by the
' device's fax market area. GetDefaultData reads the matching values from the original device
' settings, and GUIToObject hands write-back to the control itself.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v4.Define.Objects
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
Public Class CMultiLineSetting3
    ''' <summary>
    ''' Upper limits for the number-of-receive item, stored as text because CDefineItem.Max is
    ''' assigned a String; GetDefineItem picks one of them by fax market area.
    ''' </summary>
    Const DEF_NUMBEROFRECIVE_15 As String = "15"
    Const DEF_NUMBEROFRECIVE_3 As String = "3"
    Const DEF_NUMBEROFRECIVE_2 As String = "2"
#Region "Mehthod of getting control"
    ''' <summary>
    ''' Get the target control as MfpMultiLineSetting3.
    ''' </summary>
    ''' <param name="objControl">Target control</param>
    ''' <returns>Target control as MfpMultiLineSetting3</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpMultiLineSetting3
        ' DirectCast does no conversion: any control that is not an MfpMultiLineSetting3 raises
        ' InvalidCastException, and Nothing passes through, so the caller's next member access
        ' fails instead.
        Return DirectCast(objControl, MfpMultiLineSetting3)
    End Function
#End Region
#Region "Func of getting string"
    ''' <summary>
    ''' Returns the stored value (GetValue) of the sub-control chosen by enmType, or an empty string
    ''' for a type not listed below.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim ret As String = ""
        Dim setting3 As MfpMultiLineSetting3 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                ret = setting3.ctlLine3Setting.GetValue()
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                ret = setting3.ctlFaxIdName3.GetValue()
            Case CConst.TypeAdminSetting.ctlDialType3rd
                ret = setting3.ctlDialType3rd.GetValue()
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                ret = setting3.ctlRingPattern3rd.GetValue()
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                ret = setting3.ctlNumberOfReceive3rd.GetValue()
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                ret = setting3.ctlTimeOfReceive3rd.GetValue()
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                ' Lowercased so this item's text has the same case as GetDefaultData, which also
                ' lowercases its result for the sound-enable item.
                ret = setting3.ctlSoundEnable3rd.GetValue().ToLower()
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                ret = setting3.ctlFaxIDMulti3.GetValue()
        End Select
        setting3 = Nothing
        Return ret
    End Function
    ''' <summary>
    ''' Same routing as GetDisplayData, but returns each sub-control's displayed text (GetText)
    ''' rather than its stored value; types not listed give an empty string.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim ret As String = ""
        Dim setting3 As MfpMultiLineSetting3 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                ret = setting3.ctlLine3Setting.GetText()
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                ret = setting3.ctlFaxIdName3.GetText()
            Case CConst.TypeAdminSetting.ctlDialType3rd
                ret = setting3.ctlDialType3rd.GetText()
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                ret = setting3.ctlRingPattern3rd.GetText()
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                ret = setting3.ctlNumberOfReceive3rd.GetText()
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                ret = setting3.ctlTimeOfReceive3rd.GetText()
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                ' Unlike GetDisplayData, the sound-enable text is returned here without
                ' lowercasing.
                ret = setting3.ctlSoundEnable3rd.GetText
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                ret = setting3.ctlFaxIDMulti3.GetText()
        End Select
        setting3 = Nothing
        Return ret
    End Function
#End Region
#Region "Func of getting control"
    ''' <summary>
    ''' Returns the sub-control itself, so callers can work with it directly; an unknown type yields
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        ' Left without an initial value; every branch of the Select below assigns it, with Case
        ' Else giving Nothing.
        Dim ctlAdminControl As Control
        Dim ctlInputControl As MfpMultiLineSetting3 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                ctlAdminControl = ctlInputControl.ctlLine3Setting
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                ctlAdminControl = ctlInputControl.ctlFaxIdName3
            Case CConst.TypeAdminSetting.ctlDialType3rd
                ctlAdminControl = ctlInputControl.ctlDialType3rd
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                ctlAdminControl = ctlInputControl.ctlRingPattern3rd
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                ctlAdminControl = ctlInputControl.ctlNumberOfReceive3rd
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                ctlAdminControl = ctlInputControl.ctlTimeOfReceive3rd
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                ctlAdminControl = ctlInputControl.ctlSoundEnable3rd
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                ctlAdminControl = ctlInputControl.ctlFaxIDMulti3
            Case Else
                ' Clearing the local cast reference has no effect on the caller's control.
                ctlInputControl = Nothing
                ctlAdminControl = Nothing
        End Select
        Return ctlAdminControl
    End Function
#End Region
#Region "Func of getting default value"
    ''' <summary>
    ''' Reads the device's original permanent fax settings for the third line. objControl is only
    ''' used for the fax ID name item, so it may be any control for the other types, but it must be
    ''' an MfpMultiLineSetting3 for that one.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        Dim ret As String = ""
        Dim objMultiLinesSetting As CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                ret = objMultiLinesSetting.LineSetting.Line3Setting
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                ' The fax ID name is resolved through the control's GetDefaultValue with
                ' FaxSender.Default3 rather than read as plain text from the settings object.
                ret = GetControlType(objControl).ctlFaxIdName3.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3)
            Case CConst.TypeAdminSetting.ctlDialType3rd
                ret = objMultiLinesSetting.CircuitParameter3.DialType
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                ret = objMultiLinesSetting.CircuitParameter3.RingPattern
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                ret = objMultiLinesSetting.CircuitParameter3.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                ret = objMultiLinesSetting.CircuitParameter3.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                ' The on/off flag is turned into text and lowercased so that it has the same case
                ' as GetDisplayData's value for this item.
                ret = objMultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff.ToString().ToLower()
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                ret = objMultiLinesSetting.MultiLinesFaxID3
        End Select
        objMultiLinesSetting = Nothing
        Return ret
    End Function
#End Region
#Region "Func of visibling "
    ''' <summary>
    ''' Only ever sets Visible to True and never hides a sub-control; an unlisted type changes
    ''' nothing.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim setting3 As MfpMultiLineSetting3 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                setting3.ctlLine3Setting.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIdName3
                setting3.ctlFaxIdName3.Visible = True
            Case CConst.TypeAdminSetting.ctlDialType3rd
                setting3.ctlDialType3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                setting3.ctlRingPattern3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                setting3.ctlNumberOfReceive3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                setting3.ctlTimeOfReceive3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                setting3.ctlSoundEnable3rd.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                setting3.ctlFaxIDMulti3.Visible = True
        End Select
        setting3 = Nothing
    End Sub
#End Region
#Region "Method of transfering from GUI to object"
    ''' <summary>
    ''' The settings object is passed ByRef straight through, so any replacement the control makes
    ''' is seen by the caller.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub
#End Region
#Region "Init Control"
    ''' <summary>
    ''' Each sub-control gets its define item (limits), its choice list or control type, the shared
    ''' ToolTip1 and the parameter info. The fax ID name item is passed Nothing as its define item,
    ''' and its list is built from the live device's FaxSenderInfoList rather than from the original
    ''' settings.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
        Dim setting3 As MfpMultiLineSetting3 = GetControlType(objControl)
        With setting3
            .ctlLine3Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine3Setting), CAdmin.GetLine2SettingItemList(), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlFaxIdName3.InitControl(Nothing, CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlDialType3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType3rd), CAdmin.GetDialType2ndItemList(objDevice), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlRingPattern3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern3rd), CAdmin.GetRingPatternItemList(), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The device is passed so that GetDefineItem can set this item's Max for the fax
            ' market area.
            .ctlNumberOfReceive3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive3rd, objDevice), ControlType.Number, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The define item fetched here has its Min and Max overwritten below according to the
            ' fax market area.
            Dim def_TimeOfReceive_3rd As CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive3rd, objDevice)
            Dim faxMarketAre As CEnumDefine.FaxMarketAreaType = objDevice.WhatIsMyFaxMarketArea()
            ' The receive-time range depends on the market area: UK 3 to 14, USA 4 to 29,
            ' Netherlands 0 to 8, and any other area 0 to 45. For example, a device reporting USA
            ' gives ctlTimeOfReceive3rd a define item with Min "4" and Max "29".
            Select Case faxMarketAre
                Case CEnumDefine.FaxMarketAreaType.UK
                    def_TimeOfReceive_3rd.Min = "3"
                    def_TimeOfReceive_3rd.Max = "14"
                Case CEnumDefine.FaxMarketAreaType.USA
                    def_TimeOfReceive_3rd.Min = "4"
                    def_TimeOfReceive_3rd.Max = "29"
                Case CEnumDefine.FaxMarketAreaType.Netherlands
                    def_TimeOfReceive_3rd.Min = "0"
                    def_TimeOfReceive_3rd.Max = "8"
                Case Else
                    def_TimeOfReceive_3rd.Min = "0"
                    def_TimeOfReceive_3rd.Max = "45"
            End Select
            .ctlTimeOfReceive3rd.InitControl(def_TimeOfReceive_3rd, ControlType.Number, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The sound-enable item takes the MsgFuncSetting and MsgFuncNoSetting texts from the
            ' parameter info instead of a define item.
            .ctlSoundEnable3rd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlFaxIDMulti3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti3), ControlType.LeftString, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        End With
        setting3 = Nothing
    End Sub
#End Region
#Region "METHOD GET DEFINE ITEM"
    ''' <summary>
    ''' Maps a setting type to its CDefineItem in DefDevicePermanentSetting_Fax.MultiLinesSetting.
    ''' objDevice is optional and is only read for the number-of-receive item; every other type
    ''' ignores it.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As CDevice = Nothing) As CDefineItem
        Dim ret As CDefineItem
        Dim defLine2 As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = DefDevicePermanentSetting_Fax.MultiLinesSetting
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine3Setting
                ret = defLine2.LineSetting.Line2Setting
            Case CConst.TypeAdminSetting.ctlDialType3rd
                ret = defLine2.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlRingPattern3rd
                ret = defLine2.CircuitParameter.RingPattern
            Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                ' Max is 2 for Hong Kong, 3 for Taiwan and 15 for other regions.
                If objDevice IsNot Nothing Then
                    ' With no device passed, this step is skipped and Max keeps whatever value the
                    ' object already holds. The new Max is written onto the object returned by
                    ' DefDevicePermanentSetting_Fax.MultiLinesSetting, not onto a local copy made
                    ' here.
                    Select Case objDevice.WhatIsMyFaxMarketArea()
                        Case CEnumDefine.FaxMarketAreaType.Hongkong
                            defLine2.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                        Case CEnumDefine.FaxMarketAreaType.Taiwan
                            defLine2.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                        Case Else
                            defLine2.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                    End Select
                End If
                ret = defLine2.CircuitParameter.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                ret = defLine2.CircuitParameter.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                ret = defLine2.CircuitParameter.CircuitMonitorSound.Enable
            Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                ' The fax ID item maps to the single MultiLinesFaxID definition.
                ret = defLine2.MultiLinesFaxID
            ' Types with no definition here, including the fax ID name item, return Nothing;
            ' InitControl passes Nothing for that item directly.
            Case Else
                defLine2 = Nothing
                ret = Nothing
        End Select
        Return ret
    End Function
#End Region
End Class
End Namespace
