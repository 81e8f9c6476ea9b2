' Adapts one fax-settings user control to the enum-keyed admin-setting screen. Each public method
' casts the passed Control to MfpFaxSetting and routes a CConst.TypeAdminSetting value to the
' matching child control. For that child it reads the raw value or the display text, returns the
' control itself, makes it visible, or gets its default from the device's original setting.
' InitControl has to run before the others so each child gets its define item (bounds and rules),
' item list, tooltip and messages. Bounds for receive count, receive time and redial count depend
' on the device's fax market area. GUIToObject then hands the edited values back into a
' CDeviceAdminSetting through the control.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' All members are Shared and the class keeps no instance state, so every call must be given
    ''' the same fax-settings control that InitControl prepared.
    ''' </summary>
    Public Class CFaxSetting

        ' Constant define
        Private Const DEF_NUMBEROFREDIAL_7 = "7"
        ''' <summary>
        ''' Upper bounds for the redial count, kept as strings because GetDefineItem assigns them
        ''' straight to a define item's Max: 7 by default, 2 or 1 for the market areas listed there.
        ''' </summary>
        Private Const DEF_NUMBEROFREDIAL_2 = "2"
        Private Const DEF_NUMBEROFREDIAL_1 = "1"
        ''' <summary>
        ''' Upper bounds for the receive count, assigned to the define item's Max in GetDefineItem:
        ''' 15 by default, 3 or 2 for the two market areas named there.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 = "15"
        Private Const DEF_NUMBEROFRECIVE_3 = "3"
        Private Const DEF_NUMBEROFRECIVE_2 = "2"

        ''' <summary>
        ''' Convert control to MfpFaxSeting
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpFaxSetting
            ' CType throws InvalidCastException when the control is some other type, so every
            ' public method except GetDefaultData requires objControl to be the fax-settings
            ' control. GetDefaultData needs it only for the name-list and auto-circuit cases.
            Return CType(objControl, MfpFaxSetting)
        End Function

        ''' <summary>
        ''' Get data of control or string of value on spread in order to save original and display string in spread sheet
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Stays empty for any setting type not listed below, so a caller cannot tell an
            ' unknown type from a control whose value is empty.
            Dim strResult = ""
            Dim objMfpFaxSetting = GetControlType(objControl)

            ' The same setting types appear in GetDisplayValue, GetControl, GetDefaultData and
            ' VisibleTargetPanel, so a new fax setting has to be added to all five switches to
            ' behave consistently.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    ' GetValue gives the stored form of the setting, which the caller keeps as the
                    ' original to compare or save. GetDisplayValue uses GetText for the
                    ' human-readable form of the same child.
                    strResult = objMfpFaxSetting.ctlFaxID.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    ' Written without parentheses, but Visual Basic calls the same parameterless
                    ' GetValue here as in the other cases.
                    strResult = objMfpFaxSetting.ctlFaxIdNameList.GetValue
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strResult = objMfpFaxSetting.ctlFaxIdName.GetValue()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = objMfpFaxSetting.ctlTtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    strResult = objMfpFaxSetting.ctlTTIFontHeight.GetValue()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = objMfpFaxSetting.ctlRtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strResult = objMfpFaxSetting.ctlPrintReceiversName.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType
                    strResult = objMfpFaxSetting.ctlDialType.GetValue()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = objMfpFaxSetting.ctlReceiveType.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = objMfpFaxSetting.ctlNumberOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strResult = objMfpFaxSetting.ctlTimeOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = objMfpFaxSetting.ctlNumberOfRedial.GetValue
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = objMfpFaxSetting.ctlIntervalOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strResult = objMfpFaxSetting.ctlAutoCircuitChange.GetValue()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strResult = objMfpFaxSetting.ctlAnsweringDevice.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = objMfpFaxSetting.ctlSoundEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = objMfpFaxSetting.ctlSoundVolume.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    strResult = objMfpFaxSetting.ctlSoundVolumeSR.GetValue()
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    strResult = objMfpFaxSetting.ctlManualReceptionV34.GetValue()
                Case CConst.TypeAdminSetting.ctlRingPattern
                    strResult = objMfpFaxSetting.ctlRingPattern.GetValue()
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    strResult = objMfpFaxSetting.ctlExternalPhoneSeparation.GetValue()
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    strResult = objMfpFaxSetting.ctlReceivePrintPermission.GetValue()
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    strResult = objMfpFaxSetting.ctlSenderInfoApportion.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    strResult = objMfpFaxSetting.ctlFaxSendCircuitSetting.GetValue
            End Select
            ' Clearing the local only drops this method's reference; the string already taken into
            ' strResult is unaffected.
            objMfpFaxSetting = Nothing
            Return strResult
        End Function

        ''' <summary>
        ''' Get text of value on spread in order to show in spread sheet 
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Returns the empty string for a setting type that has no case below.
            Dim strResult = ""
            Dim objMfpFaxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    ' GetText returns the text shown in the spread cell, which can differ from the
                    ' GetValue result used for saving.
                    strResult = objMfpFaxSetting.ctlFaxID.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    strResult = objMfpFaxSetting.ctlFaxIdNameList.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strResult = objMfpFaxSetting.ctlFaxIdName.GetText()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = objMfpFaxSetting.ctlTtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    strResult = objMfpFaxSetting.ctlTTIFontHeight.GetText()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = objMfpFaxSetting.ctlRtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strResult = objMfpFaxSetting.ctlPrintReceiversName.GetText()
                Case CConst.TypeAdminSetting.ctlDialType
                    strResult = objMfpFaxSetting.ctlDialType.GetText()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = objMfpFaxSetting.ctlReceiveType.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = objMfpFaxSetting.ctlNumberOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strResult = objMfpFaxSetting.ctlTimeOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = objMfpFaxSetting.ctlNumberOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = objMfpFaxSetting.ctlIntervalOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strResult = objMfpFaxSetting.ctlAutoCircuitChange.GetText()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strResult = objMfpFaxSetting.ctlAnsweringDevice.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = objMfpFaxSetting.ctlSoundEnable.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = objMfpFaxSetting.ctlSoundVolume.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    strResult = objMfpFaxSetting.ctlSoundVolumeSR.GetText()
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    strResult = objMfpFaxSetting.ctlManualReceptionV34.GetText()
                Case CConst.TypeAdminSetting.ctlRingPattern
                    strResult = objMfpFaxSetting.ctlRingPattern.GetText()
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    strResult = objMfpFaxSetting.ctlExternalPhoneSeparation.GetText()
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    strResult = objMfpFaxSetting.ctlReceivePrintPermission.GetText()
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    strResult = objMfpFaxSetting.ctlSenderInfoApportion.GetText()
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    strResult = objMfpFaxSetting.ctlFaxSendCircuitSetting.GetText()
            End Select
            ' Only the local reference is released; the control keeps its state.
            objMfpFaxSetting = Nothing
            Return strResult
        End Function

        ''' <summary>
        ''' Get control
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            ' Unlike the value getters, this one exits from inside each case, so the cast result
            ' is not cleared afterwards.
            Dim objMfpFaxSetting = GetControlType(objControl)

            ' Callers get the child control itself, so they can work with it directly instead of
            ' through GetValue or GetText.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objMfpFaxSetting.ctlFaxID
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    Return objMfpFaxSetting.ctlFaxIdNameList
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objMfpFaxSetting.ctlFaxIdName
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objMfpFaxSetting.ctlTtiInfo
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    Return objMfpFaxSetting.ctlTTIFontHeight
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objMfpFaxSetting.ctlRtiInfo
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    Return objMfpFaxSetting.ctlPrintReceiversName
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objMfpFaxSetting.ctlDialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objMfpFaxSetting.ctlReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    Return objMfpFaxSetting.ctlNumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    Return objMfpFaxSetting.ctlTimeOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return objMfpFaxSetting.ctlNumberOfRedial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objMfpFaxSetting.ctlIntervalOfRedial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objMfpFaxSetting.ctlAutoCircuitChange
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objMfpFaxSetting.ctlAnsweringDevice
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objMfpFaxSetting.ctlSoundEnable
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objMfpFaxSetting.ctlSoundVolume
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    Return objMfpFaxSetting.ctlSoundVolumeSR
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    Return objMfpFaxSetting.ctlManualReceptionV34
                Case CConst.TypeAdminSetting.ctlRingPattern
                    Return objMfpFaxSetting.ctlRingPattern
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    Return objMfpFaxSetting.ctlExternalPhoneSeparation
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    Return objMfpFaxSetting.ctlReceivePrintPermission
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    Return objMfpFaxSetting.ctlSenderInfoApportion
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    Return objMfpFaxSetting.ctlFaxSendCircuitSetting
                ' Setting types that belong to other admin pages fall through here and yield
                ' Nothing, so callers must check the result before using it.
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Get default value when click on button default 
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            ' Empty string is returned for setting types not handled below.
            Dim strResult = ""
            ' Defaults come from the device's original admin setting passed in, not from the
            ' define table, so "default" here means the value the device held before editing.
            ' PermanentSetting.Fax must not be Nothing.
            Dim objFax = objOriginalDeviceAdminSetting.PermanentSetting.Fax

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strResult = objFax.FaxID.ID
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    ' The fax ID name list has no single field in the original setting, so its
                    ' original value is asked from the child control instead of objFax.
                    strResult = GetControlType(objControl).ctlFaxIdNameList.GetOriginalValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    ' For the sender name, the original setting's FaxSender.DefaultVal is taken
                    ' rather than any entry of the sender list.
                    strResult = objFax.FaxSender.DefaultVal
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = objFax.Information.Tti
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    strResult = objFax.Information.FontHeight
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = objFax.Information.Rti
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    ' Assigned without ToString, so Visual Basic's implicit conversion to String
                    ' produces the text for this field and the other fields assigned the same way
                    ' below.
                    strResult = objFax.Information.IsPrintReceiversName
                Case CConst.TypeAdminSetting.ctlDialType
                    strResult = objFax.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlRingPattern
                    strResult = objFax.CircuitParameter.RingPattern
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = objFax.CircuitParameter.ReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = objFax.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strResult = objFax.CircuitParameter.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = objFax.CircuitParameter.NumberOfReDial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = objFax.CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    With objFax.CircuitParameter
                        ' Four separate fields (auto change flag, outer telephone sound, outer
                        ' telephone call time, and tel/fax voice check) are combined into one
                        ' string by the child control's CreateValueList, so the default has the
                        ' same shape the control uses for its own value.
                        strResult = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList(.IsAutoCircuitChange, .OuterTelephone.IsSound, .OuterTelephone.CallTime, .IsTelFaxVoiceCheck)
                    End With
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    ' ToString turns the flag into its text form, for example "True", for
                    ' comparison with the control's value.
                    strResult = objFax.CircuitParameter.IsAnsweringDevice.ToString()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = objFax.CircuitParameter.CircuitMonitorSound.IsEnable.ToString()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = objFax.CircuitParameter.CircuitMonitorSound.Volume
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    ' Send and receive volumes are joined with a colon into one string; a send
                    ' volume of 3 and a receive volume of 5 give "3:5".
                    strResult = objFax.CircuitParameter.CircuitMonitorSound.SendVolume & ":" & objFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    strResult = objFax.CircuitParameter.IsManualReceptionV34
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    strResult = objFax.CircuitParameter.IsExternalPhoneSeparation
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    strResult = objFax.SendReceiveMode.IsReceivePrintPermissionAll
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    strResult = objFax.EnableSenderInfoApportion.ToString()
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    strResult = objFax.FaxSendCircuitSetting
            End Select
            ' Only the local alias is cleared; the passed device setting is not changed by this
            ' method.
            objFax = Nothing
            Return strResult
        End Function

        ''' <summary>
        ''' Change visible true of control when open spread
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            ' Casting first means a wrong control type fails here before any child is touched.
            Dim objMfpFaxSetting = GetControlType(objControl)

            ' Only the requested child is made visible; none of the children is hidden here, so
            ' the caller is responsible for hiding the others.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    objMfpFaxSetting.ctlFaxID.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    objMfpFaxSetting.ctlFaxIdNameList.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    objMfpFaxSetting.ctlFaxIdName.Visible = True
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    objMfpFaxSetting.ctlTtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    objMfpFaxSetting.ctlTTIFontHeight.Visible = True
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    objMfpFaxSetting.ctlRtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    objMfpFaxSetting.ctlPrintReceiversName.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType
                    objMfpFaxSetting.ctlDialType.Visible = True
                Case CConst.TypeAdminSetting.ctlReceiveType
                    objMfpFaxSetting.ctlReceiveType.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    objMfpFaxSetting.ctlNumberOfReceive.Visible = True
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    objMfpFaxSetting.ctlTimeOfReceive.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    objMfpFaxSetting.ctlNumberOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    objMfpFaxSetting.ctlIntervalOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    objMfpFaxSetting.ctlAutoCircuitChange.Visible = True
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    objMfpFaxSetting.ctlAnsweringDevice.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    objMfpFaxSetting.ctlSoundEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    objMfpFaxSetting.ctlSoundVolume.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    objMfpFaxSetting.ctlSoundVolumeSR.Visible = True
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    objMfpFaxSetting.ctlManualReceptionV34.Visible = True
                Case CConst.TypeAdminSetting.ctlRingPattern
                    objMfpFaxSetting.ctlRingPattern.Visible = True
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    objMfpFaxSetting.ctlExternalPhoneSeparation.Visible = True
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    objMfpFaxSetting.ctlReceivePrintPermission.Visible = True
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    objMfpFaxSetting.ctlSenderInfoApportion.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    objMfpFaxSetting.ctlFaxSendCircuitSetting.Visible = True
            End Select
            objMfpFaxSetting = Nothing
        End Sub

        ''' <summary>
        ''' Convert data on spread and assign it into private data
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' All conversion from the child controls into the device setting happens inside the
            ' control's own GUIToObject; the ByRef argument is passed straight through so the
            ' control can update or replace it.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Set data from GA to control
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <param name="objDevice"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
            ' Holds the receive-time define item while its bounds are set for the market area,
            ' before it is handed to the control.
            Dim objDefine As CDefineItem
            ' objDevice is dereferenced throughout (sender list, item lists, market area), so it
            ' must not be Nothing, and objParameterInfo supplies the tooltip and on/off message
            ' texts for every child.
            Dim objMfpFaxSetting = GetControlType(objControl)


            ' Fax ID
            objMfpFaxSetting.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), _
                CGUICommonProcess.ControlType.digit14, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)


            ' Fax ID name List
            objMfpFaxSetting.ctlFaxIdNameList.InitControl(objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' Fax ID name
            objMfpFaxSetting.ctlFaxIdName.InitControl(Nothing, _
                   CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), _
                   objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' TTI Information
            objMfpFaxSetting.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), _
                CAdmin.GetTtiInfoItemList(objDevice), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' RTI Information
            objMfpFaxSetting.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), _
                CAdmin.GetRtiInfoItemList(objDevice), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' Print receiver's name 
            objMfpFaxSetting.ctlPrintReceiversName.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                 objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' dial type
            objMfpFaxSetting.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), _
                CAdmin.GetDialTypeItemList(objDevice), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' receive type
            objMfpFaxSetting.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), _
                CAdmin.GetReceiveTypeItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' ringpattern
            objMfpFaxSetting.ctlRingPattern.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern), _
                CAdmin.GetRingPatternItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' number of receive   
            objMfpFaxSetting.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), _
                CGUICommonProcess.ControlType.digit7, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' time of receive   
            objDefine = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive, objDevice)
            ' Receive-time bounds by market area: a Canada device accepts 3 to 14, New_Zealand 4
            ' to 29, Taiwan 0 to 8, Korea 0 to 9. Any other area accepts 0 to 45, so a device in
            ' Spain gets 0 to 45 here even though its receive count is capped at 3 in
            ' GetDefineItem.
            Select Case objDevice.WhatIsMyFaxMarketArea
                Case CEnumDefine.FaxMarketAreaType.Canada
                    objDefine.Min = "3"
                    objDefine.Max = "14"
                Case CEnumDefine.FaxMarketAreaType.New_Zealand
                    objDefine.Min = "4"
                    objDefine.Max = "29"
                Case CEnumDefine.FaxMarketAreaType.Taiwan
                    objDefine.Min = "0"
                    objDefine.Max = "8"
                Case CEnumDefine.FaxMarketAreaType.Korea
                    objDefine.Min = "0"
                    objDefine.Max = "9"
                ' Every area not listed above, including the other areas named in GetDefineItem,
                ' uses this widest range.
                Case Else
                    objDefine.Min = "0"
                    objDefine.Max = "45"
            End Select

            ' The bounds set above reach the control only through this call, so changing Min or
            ' Max after it has no effect on this initialisation.
            objMfpFaxSetting.ctlTimeOfReceive.InitControl(objDefine, _
                CGUICommonProcess.ControlType.digit7, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' Number of redial   
            objMfpFaxSetting.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), _
                CGUICommonProcess.ControlType.digit7, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' Interval of redial   
            objMfpFaxSetting.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), _
               CGUICommonProcess.ControlType.digit7, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' auto circuit change
            objMfpFaxSetting.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), _
              objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' answering device setting  
            objMfpFaxSetting.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' sound enable   
            objMfpFaxSetting.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' sound volume  
            objMfpFaxSetting.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), _
               CGUICommonProcess.ControlType.digit7, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' send/receive volume  
            objMfpFaxSetting.ctlSoundVolumeSR.InitControl(DefDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.SendVolume, _
                  DefDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, CGUICommonProcess.ControlType.digit7, _
                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' manual reception V34
            objMfpFaxSetting.ctlManualReceptionV34.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, _
                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' external phone separation  
            objMfpFaxSetting.ctlExternalPhoneSeparation.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' receive print permission   
            objMfpFaxSetting.ctlReceivePrintPermission.InitControl(objParameterInfo.Permission, objParameterInfo.Disapproval, _
               objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' tti font height  
            objMfpFaxSetting.ctlTTIFontHeight.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTTIFontHeight), _
                CAdmin.GetTTIFontHeightTypeItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' sender info apportion  
            objMfpFaxSetting.ctlSenderInfoApportion.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, _
                objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' FaxSendCircuitSetting
            objMfpFaxSetting.ctlFaxSendCircuitSetting.InitControl(Nothing, CAdmin.GetFaxSendCircuitItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' Dropping the local reference does not undo any setup; the children keep the define
            ' items, lists and messages just given to them.
            objMfpFaxSetting = Nothing
        End Sub

        ''' <summary>
        ''' Returns the define item for a setting from DefDevicePermanentSetting_Fax. The optional
        ''' device matters only for receive count and redial count, where it decides the Max before
        ''' the item is returned.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As CDevice = Nothing) As CDefineItem
            ' The With block makes every case below read from DefDevicePermanentSetting_Fax, so
            ' the returned items all come from that one definition set.
            With DefDevicePermanentSetting_Fax
                ' Sender name, send/receive volume, sender info apportion and send circuit setting
                ' have no case here; InitControl passes Nothing or separate items for those
                ' children instead.
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlFaxID
                        Return .FaxID.ID
                    Case CConst.TypeAdminSetting.ctlFaxIdNameList
                        ' The name-list type resolves to the Name item of the sender info
                        ' definition.
                        Return .FaxSender.FaxSenderInfoList.FaxSenderInfo.Name
                    Case CConst.TypeAdminSetting.ctlTtiInfo
                        Return .Information.Tti
                    Case CConst.TypeAdminSetting.ctlRtiInfo
                        Return .Information.Rti
                    Case CConst.TypeAdminSetting.ctlPrintReceiversName
                        Return .Information.PrintReceiversName
                    Case CConst.TypeAdminSetting.ctlDialType
                        Return .CircuitParameter.DialType
                    Case CConst.TypeAdminSetting.ctlReceiveType
                        Return .CircuitParameter.ReceiveType
                    Case CConst.TypeAdminSetting.ctlRingPattern
                        Return .CircuitParameter.RingPattern
                    Case CConst.TypeAdminSetting.ctlNumberOfReceive
                        ' Free setting for fax market area
                        If objDevice IsNot Nothing Then
                            ' Only Spain, capped at 3, and Yugoslavia, capped at 2, lower the
                            ' upper bound, and any other area gets 15. A call without a device
                            ' returns the item with Max as it already stands.
                            Select Case objDevice.WhatIsMyFaxMarketArea
                                Case CEnumDefine.FaxMarketAreaType.Spain   ' Spain
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                                Case CEnumDefine.FaxMarketAreaType.Yugoslavia
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                                Case Else
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                            End Select
                        End If
                        ' The returned item carries the Max set just above; for a Spain device
                        ' InitControl therefore gets an item whose Max is "3".
                        Return .CircuitParameter.NumberOfReceive
                    ' No area-specific bounds are applied here; InitControl sets Min and Max for
                    ' receive time after this returns.
                    Case CConst.TypeAdminSetting.ctlTimeOfReceive
                        ' Free setting for fax market area move to olnline process
                        Return .CircuitParameter.TimeOfReceive
                    Case CConst.TypeAdminSetting.ctlNumberOfRedial
                        ' Free setting for fax market area
                        If objDevice IsNot Nothing Then
                            ' Redial caps by area: Canada, Yugoslavia and Spain allow at most 2,
                            ' and Ireland, NewZealand, Netherlands and Australia at most 1. Other
                            ' areas get 7, and calls without a device keep whatever Max the item
                            ' already holds.
                            Select Case objDevice.WhatIsMyFaxMarketArea
                                Case CEnumDefine.FaxMarketAreaType.Canada, _
                                     CEnumDefine.FaxMarketAreaType.Yugoslavia, _
                                     CEnumDefine.FaxMarketAreaType.Spain
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_2
                                Case CEnumDefine.FaxMarketAreaType.Ireland, _
                                     CEnumDefine.FaxMarketAreaType.NewZealand, _
                                     CEnumDefine.FaxMarketAreaType.Netherlands, _
                                     CEnumDefine.FaxMarketAreaType.Australia
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_1
                                Case Else
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7
                            End Select
                        End If
                        ' For an Ireland device the item comes back with Max "1", which
                        ' InitControl passes on as the redial control's upper bound.
                        Return .CircuitParameter.NumberOfReDial
                    Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                        Return .CircuitParameter.IntervalOfReDial
                    Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                        Return .CircuitParameter.AutoCircuitChange
                    Case CConst.TypeAdminSetting.ctlAnsweringDevice
                        Return .CircuitParameter.AnsweringDevice
                    Case CConst.TypeAdminSetting.ctlSoundEnable
                        Return .CircuitParameter.CircuitMonitorSound.Enable
                    Case CConst.TypeAdminSetting.ctlSoundVolume
                        Return .CircuitParameter.CircuitMonitorSound.Volume
                    Case CConst.TypeAdminSetting.ctlManualReceptionV34
                        Return .CircuitParameter.ManualReceptionV34
                    Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                        Return .CircuitParameter.ExternalPhoneSeparation
                    Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                        Return .SendReceiveMode.ReceivePrintPermission
                    Case CConst.TypeAdminSetting.ctlTTIFontHeight
                        Return .Information.FontHeight
                End Select
            End With
            ' Reached only for setting types without a case above, so callers such as InitControl
            ' receive Nothing as the define item for those settings.
            Return Nothing
        End Function

    End Class
End Namespace
