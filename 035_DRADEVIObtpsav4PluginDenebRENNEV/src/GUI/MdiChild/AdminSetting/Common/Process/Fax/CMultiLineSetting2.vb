' Links the second fax line's admin settings to the child controls of the MfpMultiLineSetting2
' panel. Each shared method first casts the passed control with GetControlType and then switches
' on a CConst.TypeAdminSetting value, so most switches cover the same nine second-line setting
' types. InitControl prepares every child control with its define item, which holds limits from
' the fax validator definitions, some set by the device's fax market area. It also gives each
' control its item list or input type, the panel's ToolTip1 and the parameter info. Once that is
' done, the getters read current, shown and default values, and GUIToObject hands the whole admin
' setting object to the panel.
Imports Plugin = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin
Imports Define = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter
Imports Util = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DataObj = DRADEVIO.bt.psa.v4.DataObjectV71
Imports AdminData = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
    ''' <summary>
    ''' Holds only shared helpers keyed by setting type, apart from the private instance function
    ''' IsFax2SenderEnable, so none of the shared methods keeps state between calls.
    ''' </summary>
    Public Class CMultiLineSetting2
        
        ' ----- Constant Definition -----
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

        ''' <summary>
        ''' Every public method depends on this cast, so objControl must be an MfpMultiLineSetting2.
        ''' CType throws InvalidCastException for any other control type.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As AdminSetting.Fax.MfpMultiLineSetting2
            Return CType(objControl, AdminSetting.Fax.MfpMultiLineSetting2)
        End Function
        ''' <summary>
        ''' Returns the child control's GetValue result for the chosen setting type. A type not
        ''' listed here returns an empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As Plugin.CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""
            Dim objMfpTemp As AdminSetting.Fax.MfpMultiLineSetting2 = CMultiLineSetting2.GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strDisplayData = objMfpTemp.ctlLine2Setting.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    strDisplayData = objMfpTemp.ctlFaxIdName2.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strDisplayData = objMfpTemp.ctlDialType2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strDisplayData = objMfpTemp.ctlNumberOfReceive2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    strDisplayData = objMfpTemp.ctlTimeOfReceive2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    ' Lower-cased so that this value and GetDefaultData's sound value, which is
                    ' also lower-cased, come back in the same case.
                    strDisplayData = objMfpTemp.ctlSoundEnable2nd.GetValue().ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    strDisplayData = objMfpTemp.ctlFaxIDMulti2.GetValue()
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    strDisplayData = objMfpTemp.ctlRingPattern2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlPausetime2nd
                    strDisplayData = objMfpTemp.ctlPausetime2nd.GetValue()
            End Select
            objMfpTemp = Nothing

            Return strDisplayData

        End Function

        ''' <summary>
        ''' Same switch as GetDisplayData, but it reads GetText rather than GetValue for each child
        ''' control. A type not listed returns an empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As Plugin.CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""
            Dim objMfpTemp As AdminSetting.Fax.MfpMultiLineSetting2 = CMultiLineSetting2.GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strDisplayData = objMfpTemp.ctlLine2Setting.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    strDisplayData = objMfpTemp.ctlFaxIdName2.GetText()
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strDisplayData = objMfpTemp.ctlDialType2nd.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strDisplayData = objMfpTemp.ctlNumberOfReceive2nd.GetText()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    strDisplayData = objMfpTemp.ctlTimeOfReceive2nd.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    strDisplayData = objMfpTemp.ctlSoundEnable2nd.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    strDisplayData = objMfpTemp.ctlFaxIDMulti2.GetText()
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    strDisplayData = objMfpTemp.ctlRingPattern2nd.GetText()
                Case CConst.TypeAdminSetting.ctlPausetime2nd
                    strDisplayData = objMfpTemp.ctlPausetime2nd.GetText()
            End Select
            objMfpTemp = Nothing

            Return strDisplayData

        End Function

        ''' <summary>
        ''' Returns the child control itself for the setting type. Any other type takes Case Else
        ''' and returns Nothing, so callers must allow for a Nothing result.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As Plugin.CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objReturnControl As System.Windows.Forms.Control
            Dim objMfpTemp As AdminSetting.Fax.MfpMultiLineSetting2 = CMultiLineSetting2.GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    objReturnControl = objMfpTemp.ctlLine2Setting()
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    objReturnControl = objMfpTemp.ctlFaxIdName2()
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    objReturnControl = objMfpTemp.ctlDialType2nd()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    objReturnControl = objMfpTemp.ctlNumberOfReceive2nd()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    objReturnControl = objMfpTemp.ctlTimeOfReceive2nd()
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    objReturnControl = objMfpTemp.ctlSoundEnable2nd()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    objReturnControl = objMfpTemp.ctlFaxIDMulti2()
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    objReturnControl = objMfpTemp.ctlRingPattern2nd()
                Case CConst.TypeAdminSetting.ctlPausetime2nd
                    objReturnControl = objMfpTemp.ctlPausetime2nd()
                Case Else
                    objMfpTemp = Nothing
                    objReturnControl = Nothing
            End Select
            Return objReturnControl

        End Function

        ''' <summary>
        ''' Reads default values from the given original device admin settings, mostly from
        ''' PermanentSetting.Fax.MultiLinesSetting, not from the panel. An unlisted type returns an
        ''' empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObj.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim strReturnValue As String = ""
            Dim objMultiLinesSetting As DataObj.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strReturnValue = objMultiLinesSetting.LineSetting.Line2Setting
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    ' This is the only case that uses objControl. FaxSender.Default2 is passed
                    ' through the control's GetDefaultValue instead of being returned directly.
                    strReturnValue = GetControlType(objControl).ctlFaxIdName2.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2)
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strReturnValue = objMultiLinesSetting.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strReturnValue = objMultiLinesSetting.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    strReturnValue = objMultiLinesSetting.CircuitParameter.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    ' Lower-cased to match GetDisplayData, which lower-cases the sound control's
                    ' value.
                    strReturnValue = objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    strReturnValue = objMultiLinesSetting.MultiLinesFaxID
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    strReturnValue = objMultiLinesSetting.CircuitParameter.RingPattern
                Case CConst.TypeAdminSetting.ctlPausetime2nd
                    strReturnValue = objMultiLinesSetting.CircuitParameter.Pausetime
            End Select
            objMultiLinesSetting = Nothing

            Return strReturnValue

        End Function

        ''' <summary>
        ''' Sets Visible to True on the one matching child control. It never hides the others, so
        ''' any hiding has to be done before this call.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As Plugin.CConst.TypeAdminSetting)
            Dim objMfpTemp As AdminSetting.Fax.MfpMultiLineSetting2 = CMultiLineSetting2.GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    objMfpTemp.ctlLine2Setting().Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    objMfpTemp.ctlFaxIdName2().Visible = True
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    objMfpTemp.ctlDialType2nd().Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    objMfpTemp.ctlNumberOfReceive2nd().Visible = True
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    objMfpTemp.ctlTimeOfReceive2nd().Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    objMfpTemp.ctlSoundEnable2nd().Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    objMfpTemp.ctlFaxIDMulti2().Visible = True
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    objMfpTemp.ctlRingPattern2nd().Visible = True
                Case CConst.TypeAdminSetting.ctlPausetime2nd
                    objMfpTemp.ctlPausetime2nd().Visible = True
            End Select
            objMfpTemp = Nothing
        End Sub

        ''' <summary>
        ''' The whole admin setting object is passed ByRef to the panel's own GUIToObject, which
        ''' does all the writing. This class adds no logic of its own here.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObj.Device.CDeviceAdminSetting)
            CMultiLineSetting2.GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Must run before the value getters give useful results, because it gives each of the nine
        ''' child controls its define item or labels, its list or input type, ToolTip1 and
        ''' objParameterInfo. Every control is set to display its value on the spread.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObj.CDevice)
            Dim objMfpTemp As AdminSetting.Fax.MfpMultiLineSetting2 = CMultiLineSetting2.GetControlType(objControl)
            objMfpTemp.ctlLine2Setting.InitControl(CMultiLineSetting2.GetDefineItem(CConst.TypeAdminSetting.ctlLine2Setting), _
                                        Util.CAdmin.GetLine2SettingItemList(), objMfpTemp.ToolTip1(), objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' No define item is passed. The item list is built from the FaxSenderInfoList in the
            ' device's current admin settings, not from original settings like those
            ' GetDefaultData reads.
            objMfpTemp.ctlFaxIdName2.InitControl(Nothing, Util.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), objMfpTemp.ToolTip1(), objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objMfpTemp.ctlDialType2nd.InitControl(CMultiLineSetting2.GetDefineItem(CConst.TypeAdminSetting.ctlDialType2nd), _
                                        Util.CAdmin.GetDialType2ndItemList(objDevice), objMfpTemp.ToolTip1(), objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The device is passed so GetDefineItem can lower the maximum for the US_Canada and
            ' Brasil_Jalnevo areas. Without the device the validator maximum stays as it is.
            objMfpTemp.ctlNumberOfReceive2nd.InitControl(CMultiLineSetting2.GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive2nd, objDevice), _
                                            CConst.CtlInputType.Number, objMfpTemp.ToolTip1(), objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' Time-of-receive limits depend on the fax market area and are written onto the define
            ' item before it reaches the control. For example, an Iniwell device accepts 3 to 14,
            ' Edine_SAU_SGP_Rus accepts 4 to 29, BRA_ARG_Jalnevo accepts 0 to 8, and any area not
            ' listed accepts 0 to 45. Limits are held as strings, the same as the define item
            ' stores them.
            Dim defTime As Define.CDefineItem = CMultiLineSetting2.GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive2nd, objDevice)
            Select Case objDevice.WhatIsMyFaxMarketArea()
                Case AdminData.CEnumDefine.FaxMarketAreaType.Iniwell
                    defTime.Min = "3"
                    defTime.Max = "14"
                Case AdminData.CEnumDefine.FaxMarketAreaType.Edine_SAU_SGP_Rus
                    defTime.Min = "4"
                    defTime.Max = "29"
                Case AdminData.CEnumDefine.FaxMarketAreaType.BRA_ARG_Jalnevo
                    defTime.Min = "0"
                    defTime.Max = "8"
                Case Else
                    defTime.Min = "0"
                    defTime.Max = "45"
            End Select
            ' defTime now carries the market-area limits set just above, so the control receives
            ' the adjusted Min and Max.
            objMfpTemp.ctlTimeOfReceive2nd.InitControl(defTime, _
                                            CConst.CtlInputType.Number, objMfpTemp.ToolTip1(), objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' No define item is passed. The two labels come from objParameterInfo's MsgFuncSetting
            ' and MsgFuncNoSetting messages.
            objMfpTemp.ctlSoundEnable2nd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, objMfpTemp.ToolTip1(), objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpTemp.ctlFaxIDMulti2.InitControl(CMultiLineSetting2.GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti2), _
                                            CConst.CtlInputType.Normal, objMfpTemp.ToolTip1(), objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objMfpTemp.ctlRingPattern2nd.InitControl(CMultiLineSetting2.GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern2nd), _
                                        Util.CAdmin.GetRingPatternItemList(), objMfpTemp.ToolTip1(), objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The device is passed here, but GetDefineItem reads objDevice only for
            ' NumberOfReceive2nd. The pause-time define item therefore comes back without any
            ' change by market area.
            objMfpTemp.ctlPausetime2nd.InitControl(CMultiLineSetting2.GetDefineItem(CConst.TypeAdminSetting.ctlPausetime2nd, objDevice), _
                                                        CConst.CtlInputType.Number, objMfpTemp.ToolTip1(), objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objMfpTemp = Nothing
        End Sub
        ''' <summary>
        ''' Looks up the validator define item for a setting type under
        ''' Plugin.Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting. objDevice is
        ''' optional and matters only for NumberOfReceive2nd.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As DataObj.CDevice = Nothing) As Define.CDefineItem
            Dim strReturn As Define.CDefineItem = Nothing
            Dim objMultiLinesSetting As Plugin.Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = Plugin.Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strReturn = objMultiLinesSetting.LineSetting.Line2Setting
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    ' The maximum is set only when a device is given. US_Canada gets 2,
                    ' Brasil_Jalnevo gets 3, and every other area 15.
                    If (objDevice Is Nothing = False) Then
                        ' For example, a US_Canada device sets Max to "2", and the NumberOfReceive
                        ' define item is returned carrying that maximum.
                        Select Case objDevice.WhatIsMyFaxMarketArea()
                            Case AdminData.CEnumDefine.FaxMarketAreaType.US_Canada
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case AdminData.CEnumDefine.FaxMarketAreaType.Brasil_Jalnevo
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case Else
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    strReturn = objMultiLinesSetting.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    strReturn = objMultiLinesSetting.MultiLinesFaxID
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.RingPattern
                Case CConst.TypeAdminSetting.ctlPausetime2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.Pausetime
                ' ctlFaxIdName2 has no case in this switch and comes here with any other unlisted
                ' type, so it gets Nothing. InitControl matches this by passing Nothing as the fax
                ' ID name control's define item.
                Case Else
                    objMultiLinesSetting = Nothing
                    strReturn = Nothing
            End Select

            Return strReturn

        End Function
        ''' <summary>
        ''' Returns True only when all four conditions hold: the device supports a fourth fax line,
        ''' sender info apportion is enabled, Line4Setting is not "ReceiveOnly", and at least one
        ''' sender entry has IsEntry set.
        ''' </summary>
        Private Function IsFax2SenderEnable(ByVal objDeviceAdminSetting As DataObj.Device.CDeviceAdminSetting) As Boolean
            Dim isFlag As Boolean
            ' isFlag starts False and becomes True once any entry in the list has IsEntry set. The
            ' loop does not stop early, and an empty list leaves isFlag False.
            For Each objFaxSenderInfo As DataObj.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In objDeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry = True Then
                    isFlag = True
                End If
            Next
            ' Each of the nested conditions that fails falls through to the final Return False.
            ' The sender flag is checked last, only after the device, apportion and line-4
            ' conditions have all passed.
            If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th = True Then
                If (objDeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True) Then
                    If objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting() <> "ReceiveOnly" Then
                        If isFlag = True Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            End If
            ' For example, Fax4th support with apportion enabled, Line4Setting "ReceiveOnly" and
            ' an entered sender still returns False here.
            Return False
        End Function

    End Class

End Namespace
