' Static helpers that connect the second fax line's multi-line settings panel to the generic
' admin-setting screen code. Each public method takes a plain Control, casts it to
' MfpMultiLineSetting2 through GetControlType, and then picks one child control by its
' TypeAdminSetting value. Through that control it reads the stored value or the shown text,
' returns the control, or makes it visible. GetDefaultData reads the matching value from the
' device's original admin-setting object instead, and InitControl sets up each child control with
' limits from GetDefineItem, item lists and the panel's shared tooltip. GUIToObject passes the
' whole write-back to the panel itself.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
Public Class CMultiLineSetting2


#Region " CMultiLineSetting2 Init "
    ''' <summary>
    ''' Ring-count Max values that GetDefineItem writes onto the NumberOfReceive define item. They
    ''' are strings because Max is assigned as text.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
    Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
    Private Const DEF_NUMBEROFRECIVE_2 As String = "2"


#End Region

#Region " MultiLineSetting Method "
    ''' <summary>
    ''' CType throws InvalidCastException when the control is not an MfpMultiLineSetting2. Nothing
    ''' casts to Nothing, and each caller then fails with NullReferenceException on its first member
    ''' access.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As AdminSetting.Fax.MfpMultiLineSetting2
        Return CType(objControl, AdminSetting.Fax.MfpMultiLineSetting2)
    End Function
#End Region

#Region " MultilineSetting2 - GetDisplayData "
    ''' <summary>
    ''' Returns the stored value (GetValue) of the child control picked by enmType. Any type that
    ''' does not belong to this panel falls to Case Else and returns an empty string.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strData As String = ""
        Dim objMultiLineSetting2 As AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine2Setting
                strData = objMultiLineSetting2.ctlLine2Setting.GetValue
            Case CConst.TypeAdminSetting.ctlFaxIdName2
                strData = objMultiLineSetting2.ctlFaxIdName2.GetValue
            Case CConst.TypeAdminSetting.ctlDialType2nd
                strData = objMultiLineSetting2.ctlDialType2nd.GetValue
            Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                strData = objMultiLineSetting2.ctlNumberOfReceive2nd.GetValue
            Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                strData = objMultiLineSetting2.ctlTimeOfReceive2nd.GetValue
            Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                ' The sound-enable value is lowercased, as GetDefaultData also does. This keeps a
                ' current value and its default in the same case, so "True" and "true" come out
                ' equal.
                strData = objMultiLineSetting2.ctlSoundEnable2nd.GetValue.ToLower
            Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                strData = objMultiLineSetting2.ctlFaxIDMulti2.GetValue
            Case CConst.TypeAdminSetting.ctlRingPattern2nd
                strData = objMultiLineSetting2.ctlRingPattern2nd.GetValue
            Case Else
        End Select

        ' This clears only the local reference; the panel and its controls are not affected.
        objMultiLineSetting2 = Nothing
        Return strData
    End Function

#End Region

#Region " MultiLineSetting - GetDisplayValue2 "
    ''' <summary>
    ''' Same routing as GetDisplayData, but it reads GetText, the text the control shows, instead of
    ''' its stored value. Nothing is lowercased here, and unknown types return an empty string.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strData As String = ""
        Dim objMultiLineSetting2 As AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine2Setting
                strData = objMultiLineSetting2.ctlLine2Setting.GetText
            Case CConst.TypeAdminSetting.ctlFaxIdName2
                strData = objMultiLineSetting2.ctlFaxIdName2.GetText
            Case CConst.TypeAdminSetting.ctlDialType2nd
                strData = objMultiLineSetting2.ctlDialType2nd.GetText
            Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                strData = objMultiLineSetting2.ctlNumberOfReceive2nd.GetText
            Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                strData = objMultiLineSetting2.ctlTimeOfReceive2nd.GetText
            Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                strData = objMultiLineSetting2.ctlSoundEnable2nd.GetText
            Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                strData = objMultiLineSetting2.ctlFaxIDMulti2.GetText
            Case CConst.TypeAdminSetting.ctlRingPattern2nd
                strData = objMultiLineSetting2.ctlRingPattern2nd.GetText
            Case Else
        End Select

        objMultiLineSetting2 = Nothing
        Return strData
    End Function

#End Region

#Region " MultiLineSetting - GetControl2 "
    ''' <summary>
    ''' Returns the child control itself so callers can work on it directly. Types not handled here
    ''' return Nothing, so callers must check for Nothing before using the result.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objTmpControl As Control
        Dim objMultiLineSetting2 As AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine2Setting
                objTmpControl = objMultiLineSetting2.ctlLine2Setting
            Case CConst.TypeAdminSetting.ctlFaxIdName2
                objTmpControl = objMultiLineSetting2.ctlFaxIdName2
            Case CConst.TypeAdminSetting.ctlDialType2nd
                objTmpControl = objMultiLineSetting2.ctlDialType2nd
            Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                objTmpControl = objMultiLineSetting2.ctlNumberOfReceive2nd
            Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                objTmpControl = objMultiLineSetting2.ctlTimeOfReceive2nd
            Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                objTmpControl = objMultiLineSetting2.ctlSoundEnable2nd
            Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                objTmpControl = objMultiLineSetting2.ctlFaxIDMulti2
            Case CConst.TypeAdminSetting.ctlRingPattern2nd
                objTmpControl = objMultiLineSetting2.ctlRingPattern2nd
            Case Else
                objTmpControl = Nothing
        End Select

        Return objTmpControl
    End Function

#End Region

#Region " MultiLineSetting - GetDefaultData "
    ''' <summary>
    ''' Reads the default for one setting from the device's original admin-setting data, not from
    ''' the panel. objControl is used only for the fax ID name. That value goes through the
    ''' control's GetDefaultValue with FaxSender.Default2 instead of being read directly. There is
    ''' no Case Else, so unknown types return an empty string.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV65.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
        Dim strData As String = ""
        Dim objMultiLinesSetting As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine2Setting
                strData = objMultiLinesSetting.LineSetting.Line2Setting
            Case CConst.TypeAdminSetting.ctlFaxIdName2
                strData = GetControlType(objControl).ctlFaxIdName2.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2)
            Case CConst.TypeAdminSetting.ctlDialType2nd
                strData = objMultiLinesSetting.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                strData = objMultiLinesSetting.CircuitParameter.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                strData = objMultiLinesSetting.CircuitParameter.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                ' Lowercased to match the sound-enable value returned by GetDisplayData.
                strData = objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower
            Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                strData = objMultiLinesSetting.MultiLinesFaxID
            Case CConst.TypeAdminSetting.ctlRingPattern2nd
                strData = objMultiLinesSetting.CircuitParameter.RingPattern
        End Select
        objMultiLinesSetting = Nothing
        Return strData
    End Function
#End Region

#Region " MultilineSetting - VisibleTargetPanel "
    ''' <summary>
    ''' Only ever sets Visible to True on the picked child control. It never hides the other
    ''' controls, and unknown types leave the panel unchanged.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objMultiLinesSetting As AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine2Setting
                objMultiLinesSetting.ctlLine2Setting.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIdName2
                objMultiLinesSetting.ctlFaxIdName2.Visible = True
            Case CConst.TypeAdminSetting.ctlDialType2nd
                objMultiLinesSetting.ctlDialType2nd.Visible = True
            Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                objMultiLinesSetting.ctlNumberOfReceive2nd.Visible = True
            Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                objMultiLinesSetting.ctlTimeOfReceive2nd.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                objMultiLinesSetting.ctlSoundEnable2nd.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                objMultiLinesSetting.ctlFaxIDMulti2.Visible = True
            Case CConst.TypeAdminSetting.ctlRingPattern2nd
                objMultiLinesSetting.ctlRingPattern2nd.Visible = True
            Case Else
        End Select
        objMultiLinesSetting = Nothing
    End Sub

#End Region

#Region " MultilineSetting2 - GUIToObject "
    ''' <summary>
    ''' The panel's own GUIToObject does all the copying. objDeviceAdminSetting is passed on ByRef,
    ''' so the caller sees whatever object the panel leaves in it.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV65.Device.CDeviceAdminSetting)
        Dim objMultiLineSetting2 As AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)
        objMultiLineSetting2.GUIToObject(objDeviceAdminSetting)
    End Sub
#End Region

#Region " MultiLineSetting - InitControl "
    ''' <summary>
    ''' Sets up every child control in turn. Each gets its define item from GetDefineItem, its item
    ''' list or input type, the panel's single ToolTip1, and the shared parameter info. The fax ID
    ''' name control gets Nothing as its define item, and its choice list is built from the device's
    ''' current FaxSenderInfoList. NumberOfReceive and TimeOfReceive get objDevice, so their limits
    ''' depend on the device's fax market area.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As Control, _
                                  ByVal objParameterInfo As CParameterInfo, _
                                  ByVal objDevice As DataObjectV65.CDevice)
        ' Holds the TimeOfReceive define item so its Min and Max can be changed before the control
        ' is set up.
        Dim objItem1 As Define.Objects.Defines.Parameter.CDefineItem
        Dim objMultiLineSetting2 As AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)

        'ctlLine2_2nd
        objMultiLineSetting2.ctlLine2Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine2Setting), _
                                                         Utility.CAdmin.GetLine2SettingItemList, _
                                                         objMultiLineSetting2.ToolTip1, _
                                                         objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'ctlFaxIdName2_2nd
        objMultiLineSetting2.ctlFaxIdName2.InitControl(Nothing, _
                                                       Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), _
                                                       objMultiLineSetting2.ToolTip1, _
                                                       objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'ctlDialType2nd
        objMultiLineSetting2.ctlDialType2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType2nd), _
                                                        Utility.CAdmin.GetDialType2ndItemList(objDevice), _
                                                        objMultiLineSetting2.ToolTip1, _
                                                        objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'ctlNumberOfReceive2nd
        objMultiLineSetting2.ctlNumberOfReceive2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive2nd, objDevice), _
                                                               PsaInputText.ControlType.Numeric, _
                                                               objMultiLineSetting2.ToolTip1, _
                                                               objParameterInfo, _
                                                               CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        'ctlTimeOfReceive2nd
        'GetDefineItemは共通で設定される値（minが常にnothing)を戻り値とする
        objItem1 = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive2nd, objDevice)
        'min/maxの変更対象値を取得して設定する。
        Select Case objDevice.WhatIsMyFaxMarketArea()
            ' TimeOfReceive limits by market area: India 3 to 14, Taiwan 4 to 29, Saudi Arabia 0
            ' to 8, every other area 0 to 45. For example, a Taiwan device gets Min "4" and Max
            ' "29".
            Case DataObjectV65.Device.Common.CEnumDefine.FaxMarketAreaType.India
                objItem1.Min = "3"
                objItem1.Max = "14"
            Case DataObjectV65.Device.Common.CEnumDefine.FaxMarketAreaType.Taiwan
                objItem1.Min = "4"
                objItem1.Max = "29"
            Case DataObjectV65.Device.Common.CEnumDefine.FaxMarketAreaType.Saudi_Arabia
                objItem1.Min = "0"
                objItem1.Max = "8"
            Case Else
                objItem1.Min = "0"
                objItem1.Max = "45"
        End Select
        ' The define item with the adjusted limits is passed here, so the numeric input follows
        ' the market-area range set above.
        objMultiLineSetting2.ctlTimeOfReceive2nd.InitControl(objItem1, _
                                                             PsaInputText.ControlType.Numeric, _
                                                             objMultiLineSetting2.ToolTip1, _
                                                             objParameterInfo, _
                                                             CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        'ctlSoundEnable2nd
        objMultiLineSetting2.ctlSoundEnable2nd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, _
                                                           objMultiLineSetting2.ToolTip1, _
                                                           objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'ctlFaxIDMulti2
        objMultiLineSetting2.ctlFaxIDMulti2.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti2), _
                                                        PsaInputText.ControlType.AlfaNumericSpace, _
                                                        objMultiLineSetting2.ToolTip1, _
                                                        objParameterInfo, _
                                                        CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        'ctlRingPattern2nd
        objMultiLineSetting2.ctlRingPattern2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern2nd), _
                                                           Utility.CAdmin.GetRingPatternItemList, _
                                                           objMultiLineSetting2.ToolTip1, _
                                                           objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' Clears only the local reference; the initialized controls stay on the panel.
        objMultiLineSetting2 = Nothing
    End Sub
#End Region

#Region " CMultiline2Setting - GetDefineItem "
    ''' <summary>
    ''' Looks up the define item for one setting in
    ''' Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting. ctlFaxIdName2 has no case
    ''' here and reaches Case Else, which returns Nothing. InitControl likewise passes Nothing for
    ''' that control. objDevice matters only for the ring-count case.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                                          Optional ByVal objDevice As DataObjectV65.CDevice = Nothing) As Define.Objects.Defines.Parameter.CDefineItem
        Dim objFaxMultiLineSetting As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = _
                                            Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine2Setting
                Return objFaxMultiLineSetting.LineSetting.Line2Setting
            Case CConst.TypeAdminSetting.ctlDialType2nd
                Return objFaxMultiLineSetting.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                ' USA (Max 3) and Canada (Max 2) lower the ring-count Max here. Other areas set Max
                ' to 15, and calls without a device leave Max untouched.
                If Not objDevice Is Nothing Then
                    ' For example, a USA device sets Max to "3", a Canada device to "2", and a
                    ' device from any other area to "15".
                    Select Case objDevice.WhatIsMyFaxMarketArea()
                        Case DataObjectV65.Device.Common.CEnumDefine.FaxMarketAreaType.USA
                            objFaxMultiLineSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                        Case DataObjectV65.Device.Common.CEnumDefine.FaxMarketAreaType.Canada
                            objFaxMultiLineSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                        Case Else
                            objFaxMultiLineSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                    End Select
                End If
                ' The item is returned whether or not Max was changed, so a call without a device
                ' gives the Max the definition already holds.
                Return objFaxMultiLineSetting.CircuitParameter.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                Return objFaxMultiLineSetting.CircuitParameter.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                Return objFaxMultiLineSetting.CircuitParameter.CircuitMonitorSound.Enable
            Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                Return objFaxMultiLineSetting.MultiLinesFaxID
            Case CConst.TypeAdminSetting.ctlRingPattern2nd
                Return objFaxMultiLineSetting.CircuitParameter.RingPattern
            Case Else
                ' Unhandled types return Nothing. A caller that passes the result to InitControl
                ' passes Nothing as the define item.
                objFaxMultiLineSetting = Nothing
                Return Nothing
        End Select
    End Function
#End Region

#Region " IsFax2SenderEnable "
    ''' <summary>
    ''' Returns True only when all four conditions hold: the device supports a fourth fax line,
    ''' sender info apportion is enabled, Line4Setting is not "ReceiveOnly", and at least one sender
    ''' info entry is in use. It is an instance method, unlike the other members, so it needs an
    ''' instance of the class to be called.
    ''' </summary>
    Private Function IsFax2SenderEnable(ByVal objDeviceAdminSetting As DataObjectV65.Device.CDeviceAdminSetting) As Boolean
        'Fax2nd line setting is displayed
        Dim blnFaxSenderInfoEntry As Boolean
        ' Loop variable for the scan below. blnFaxSenderInfoEntry starts False, so an empty
        ' FaxSenderInfoList leaves it False.
        Dim objFaxSenderInfo As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo

        'Check Fax Sender Info has entry
        For Each objFaxSenderInfo In objDeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
            ' The loop does not exit early. It scans the whole list, and one entry with IsEntry
            ' set is enough to make the flag True.
            If objFaxSenderInfo.IsEntry Then
                blnFaxSenderInfoEntry = True
            End If
        Next

        ' The three device conditions are checked with AndAlso, so evaluation stops at the first
        ' False. For example, supported and apportion enabled but Line4Setting "ReceiveOnly" skips
        ' this block and returns False, whatever the sender entries hold.
        If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th AndAlso _
            objDeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion AndAlso _
            objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting <> "ReceiveOnly" Then
            If blnFaxSenderInfoEntry Then
                Return True
            Else
                Return False
            End If
        End If
        Return False
    End Function

#End Region
End Class
End Namespace
