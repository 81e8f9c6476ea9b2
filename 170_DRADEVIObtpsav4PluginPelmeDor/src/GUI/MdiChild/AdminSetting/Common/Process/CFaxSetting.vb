' Connects a fax administrator settings panel to the device setting data it shows and edits. Every
' shared method first casts the given Control to MfpFaxSetting, then picks one of its child
' controls by a CConst.TypeAdminSetting value. InitControl sets up the children: each gets its
' validation define item from GetDefineItem, a choice list where it has one, the panel's ToolTip1
' and the caller's parameter info. Some numeric limits are narrowed by the device's fax market
' area along the way. GetDisplayData and GetDisplayValue then read a child's value or text,
' GetControl returns the child itself, VisibleTargetPanel shows it, and GetDefaultData reads the
' matching value from a device admin setting object. The class holds no instance state, so every
' call works only on the panel passed in.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.EnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' All working members are Shared and the only fields are constants, so an instance made
    ''' through the public constructor carries nothing and is never needed to call the other
    ''' methods.
    ''' </summary>
    Public Class CFaxSetting
        '---------------------------------------------------------
        '定数定義
        '---------------------------------------------------------
        Private Const DEF_NUMBEROFREDIAL_7 As String = "7"
        Private Const DEF_NUMBEROFREDIAL_2 As String = "2"
        Private Const DEF_NUMBEROFREDIAL_1 As String = "1"
        ''' <summary>
        ''' Upper limit for the receive count that GetDefineItem writes as text into the define
        ''' item's Max when the market area is neither oseaTC_I nor northAmerica.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

        '--- Constructer ---------------------------------------
#Region "< コンストラクター >"

        '''-------------------------------------------------
        '''<summary>
        ''' コンストラクタ
        '''</summary>
        '''<remarks>
        '''</remarks>
        '''-------------------------------------------------
        Public Sub New()
        End Sub
#End Region

        '--- Local Method ---------------------------------------
#Region "< ローカルメソッド >"
        '''-------------------------------------------------
        '''<summary>
        ''' 自画面のMfpFaxSetting型にキャストする。
        '''</summary>
        '''<param name="objControl">キャスト元コントロール</param>
        '''<returns>MfpFaxSetting型変数</returns>
        '''<remarks>
        '''</remarks>
        '''-------------------------------------------------
        Private Shared Function GetControlType(objControl As Control) As MfpFaxSetting
            ' CType raises InvalidCastException when objControl is not an MfpFaxSetting, so every
            ' public method here fails at once for any other panel. A Nothing argument passes the
            ' cast as Nothing, and the first member access on it then throws
            ' NullReferenceException.
            Return CType(objControl, MfpFaxSetting)
        End Function
#End Region

        ''' <summary>
        ''' Returns the result of GetValue on the child control that enmType selects. It covers the
        ''' same 24 setting types as GetDisplayValue, GetControl and VisibleTargetPanel, so a new
        ''' fax setting type needs a case in all four methods.
        ''' </summary>
        Public Shared Function GetDisplayData(objControl As Control, enmType As CConst.TypeAdminSetting) As String
            ' Stays as the empty string when enmType names no child of this panel, so a settings
            ' type from another panel returns "" here instead of throwing.
            Dim strValue As String = ""
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strValue = objMfpFaxSetting.ctlFaxID.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    strValue = objMfpFaxSetting.ctlFaxIdNameList.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strValue = objMfpFaxSetting.ctlFaxIdName.GetValue()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strValue = objMfpFaxSetting.ctlTtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    strValue = objMfpFaxSetting.ctlTTIFontHeight.GetValue()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strValue = objMfpFaxSetting.ctlRtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strValue = objMfpFaxSetting.ctlPrintReceiversName.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType
                    strValue = objMfpFaxSetting.ctlDialType.GetValue()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strValue = objMfpFaxSetting.ctlReceiveType.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strValue = objMfpFaxSetting.ctlNumberOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strValue = objMfpFaxSetting.ctlTimeOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strValue = objMfpFaxSetting.ctlNumberOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strValue = objMfpFaxSetting.ctlIntervalOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strValue = objMfpFaxSetting.ctlAutoCircuitChange.GetValue()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strValue = objMfpFaxSetting.ctlAnsweringDevice.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strValue = objMfpFaxSetting.ctlSoundEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strValue = objMfpFaxSetting.ctlSoundVolume.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    strValue = objMfpFaxSetting.ctlSoundVolumeSR.GetValue()
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    strValue = objMfpFaxSetting.ctlManualReceptionV34.GetValue()
                Case CConst.TypeAdminSetting.ctlRingPattern
                    strValue = objMfpFaxSetting.ctlRingPattern.GetValue()
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    strValue = objMfpFaxSetting.ctlExternalPhoneSeparation.GetValue()
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    strValue = objMfpFaxSetting.ctlReceivePrintPermission.GetValue()
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    strValue = objMfpFaxSetting.ctlSenderInfoApportion.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    strValue = objMfpFaxSetting.ctlFaxSendCircuitSetting.GetValue()
            End Select
            ' Clearing the local drops only this method's reference; the panel and its children
            ' are left as they were.
            objMfpFaxSetting = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Uses the same case order and the same 24 children as GetDisplayData, but calls GetText
        ''' rather than GetValue. A caller that needs both forms of one setting calls the two
        ''' methods with the same enmType.
        ''' </summary>
        Public Shared Function GetDisplayValue(objControl As Control, enmType As CConst.TypeAdminSetting) As String
            ' An unmatched enmType returns "" here as well, so an empty result does not by itself
            ' show that the child's text was empty.
            Dim strValue As String = ""
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strValue = objMfpFaxSetting.ctlFaxID.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    strValue = objMfpFaxSetting.ctlFaxIdNameList.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strValue = objMfpFaxSetting.ctlFaxIdName.GetText()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strValue = objMfpFaxSetting.ctlTtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    strValue = objMfpFaxSetting.ctlTTIFontHeight.GetText()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strValue = objMfpFaxSetting.ctlRtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strValue = objMfpFaxSetting.ctlPrintReceiversName.GetText()
                Case CConst.TypeAdminSetting.ctlDialType
                    strValue = objMfpFaxSetting.ctlDialType.GetText()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strValue = objMfpFaxSetting.ctlReceiveType.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strValue = objMfpFaxSetting.ctlNumberOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strValue = objMfpFaxSetting.ctlTimeOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strValue = objMfpFaxSetting.ctlNumberOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strValue = objMfpFaxSetting.ctlIntervalOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strValue = objMfpFaxSetting.ctlAutoCircuitChange.GetText()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strValue = objMfpFaxSetting.ctlAnsweringDevice.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strValue = objMfpFaxSetting.ctlSoundEnable.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strValue = objMfpFaxSetting.ctlSoundVolume.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    strValue = objMfpFaxSetting.ctlSoundVolumeSR.GetText()
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    strValue = objMfpFaxSetting.ctlManualReceptionV34.GetText()
                Case CConst.TypeAdminSetting.ctlRingPattern
                    strValue = objMfpFaxSetting.ctlRingPattern.GetText()
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    strValue = objMfpFaxSetting.ctlExternalPhoneSeparation.GetText()
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    strValue = objMfpFaxSetting.ctlReceivePrintPermission.GetText()
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    strValue = objMfpFaxSetting.ctlSenderInfoApportion.GetText()
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    strValue = objMfpFaxSetting.ctlFaxSendCircuitSetting.GetText()
            End Select
            objMfpFaxSetting = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Hands back the child control itself, typed as Control, so callers can reach members that
        ''' the Get methods here do not expose. The caller must cast it to the child's own type to
        ''' use those members.
        ''' </summary>
        Public Shared Function GetControl(objControl As Control, enmType As CConst.TypeAdminSetting) As Control
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)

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
            End Select

            ' Reached only when enmType matches no case above. Callers must test for Nothing
            ' before using the result.
            Return Nothing

        End Function

        ''' <summary>
        ''' Builds the string form of one setting from objOriginalDeviceAdminSetting rather than
        ''' from the panel. Only two cases touch objControl: ctlFaxIdNameList, which reads the
        ''' child's GetOriginalValue, and ctlAutoCircuitChange, which asks the child to pack four
        ''' fields. For every other type, objControl is never cast. Any unmatched type yields "".
        ''' </summary>
        Public Shared Function GetDefaultData(objOriginalDeviceAdminSetting As CDeviceAdminSetting, enmType As CConst.TypeAdminSetting, objControl As Control) As String
            Dim strValue As String = ""
            ' Read before the Select runs, so a Nothing admin setting or a Nothing
            ' PermanentSetting raises NullReferenceException even for a settings type that would
            ' fall through.
            Dim objFax As DataObjectV62.Device.AdminSetting.Permanent.CPermanentFax = objOriginalDeviceAdminSetting.PermanentSetting.Fax

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strValue = objFax.FaxID.ID
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    ' This case reads the panel's own child, so objControl must be the
                    ' MfpFaxSetting here or the cast fails.
                    strValue = GetControlType(objControl).ctlFaxIdNameList.GetOriginalValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strValue = objFax.FaxSender.DefaultVal
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strValue = objFax.Information.Tti
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    strValue = objFax.Information.FontHeight
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strValue = objFax.Information.Rti
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    ' CStr of a Boolean gives "True" or "False", the same text that the ToString
                    ' calls in the later cases produce.
                    strValue = CStr(objFax.Information.IsPrintReceiversName)
                Case CConst.TypeAdminSetting.ctlDialType
                    strValue = objFax.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlRingPattern
                    strValue = objFax.CircuitParameter.RingPattern
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strValue = objFax.CircuitParameter.ReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strValue = objFax.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strValue = objFax.CircuitParameter.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strValue = objFax.CircuitParameter.NumberOfReDial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strValue = objFax.CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Dim objCCP As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CCircuitParameter = objFax.CircuitParameter
                    ' Packs the auto circuit change flag, the outer telephone sound flag, the
                    ' outer telephone call time and the tel/fax voice check flag into one string
                    ' by the child's own CreateValueList. That way the result can be compared as a
                    ' single value with what the same child reports.
                    strValue = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList(objCCP.IsAutoCircuitChange, objCCP.OuterTelephone.IsSound, objCCP.OuterTelephone.CallTime, objCCP.IsTelFaxVoiceCheck)
                    ' Only the local alias is cleared; objFax.CircuitParameter still holds the
                    ' object.
                    objCCP = Nothing
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strValue = objFax.CircuitParameter.IsAnsweringDevice.ToString
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strValue = objFax.CircuitParameter.CircuitMonitorSound.IsEnable.ToString
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strValue = objFax.CircuitParameter.CircuitMonitorSound.Volume
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    ' Joins send and receive volume with a colon. For example, SendVolume 3 and
                    ' ReceiveVolume 5 give "3:5". This pair-in-one-string shape is the only format
                    ' this method produces for ctlSoundVolumeSR.
                    strValue = objFax.CircuitParameter.CircuitMonitorSound.SendVolume & ":" & objFax.CircuitParameter.CircuitMonitorSound.ReceiveVolume
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    strValue = CStr(objFax.CircuitParameter.IsManualReceptionV34)
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    strValue = CStr(objFax.CircuitParameter.IsExternalPhoneSeparation)
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    ' The stored flag is IsReceivePrintPermissionAll, so this returns "True" or
                    ' "False" for the whole receive print permission rather than one entry.
                    strValue = CStr(objFax.SendReceiveMode.IsReceivePrintPermissionAll)
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    strValue = objFax.EnableSenderInfoApportion.ToString
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    strValue = objFax.FaxSendCircuitSetting
            End Select
            ' Clearing only drops this method's alias to the fax section of the admin setting.
            objFax = Nothing

            Return strValue

        End Function

        ''' <summary>
        ''' Sets Visible to True on the one child that enmType selects and never sets any child to
        ''' False. Hiding the others has to be done elsewhere before or after this call. An
        ''' unmatched enmType changes nothing.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(objControl As Control, enmType As CConst.TypeAdminSetting)
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)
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
            ' The panel stays shown as before; only the local reference is dropped.
            objMfpFaxSetting = Nothing
        End Sub

        ''' <summary>
        ''' Passes the whole admin setting object to the panel's own GUIToObject in a single call,
        ''' whatever child the user changed; this class adds no per-setting logic on the way.
        ''' </summary>
        Public Shared Sub GUIToObject(objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        '''-------------------------------------------------
        '''<summary>
        ''' ファックス設定Panelの各コントロールの初期値を設定する。
        '''</summary>
        '''<param name="objControl">設定するコントロール</param>
        '''<param name="objParameterInfo"></param>
        '''<remarks>
        '''</remarks>
        '''-------------------------------------------------
        Public Shared Sub InitControl(objControl As Control, objParameterInfo As CParameterInfo, objDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice)
            ' Every child below shares the panel's ToolTip1 and the caller's objParameterInfo, and
            ' is given DoDispValueOnSpread.Yes. The FaxID text box gets AlphaNumeric input with
            ' its define item. The FaxIdNameList child takes no define item here. The FaxIdName
            ' combo takes Nothing as its define item, which matches GetDefineItem having no case
            ' for it, and its items come from the sender info list in objDevice's current device
            ' data rather than from the original admin setting that GetDefaultData reads.
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)

            '各AminTextコントロールの設定
            'FaxID
            objMfpFaxSetting.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), GUI.UserComponent.PsaInputText.ControlType.AlphaNumeric, _
                                                  objMfpFaxSetting.ToolTip1, _
                                                  objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)

            'FAX送信元名
            objMfpFaxSetting.ctlFaxIdNameList.InitControl(objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'FaxIDに登録されている名前
            objMfpFaxSetting.ctlFaxIdName.InitControl(Nothing, Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            '各Comboコントロールの設定
            objMfpFaxSetting.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), Utility.CAdmin.GetTtiInfoItemList(objDevice), _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' As with TTI above, the RTI item list is built from objDevice, so the choices can
            ' vary per device while the define item does not.
            objMfpFaxSetting.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), Utility.CAdmin.GetRtiInfoItemList(objDevice), _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            '各CheckコントロールのON/OFF設定
            objMfpFaxSetting.ctlPrintReceiversName.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            '各Comboコントロールの設定
            objMfpFaxSetting.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), _
                                                  Utility.CAdmin.GetDialTypeItemList(objDevice), objMfpFaxSetting.ToolTip1, objParameterInfo, _
                                                  CConst.DoDispValueOnSpread.Yes)
            ' The receive type and ring pattern lists take no device argument, so every device
            ' gets the same choices for these two combos.
            objMfpFaxSetting.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), _
                                                  Utility.CAdmin.GetReceiveTypeItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, _
                                                  CConst.DoDispValueOnSpread.Yes)
            ' Ring pattern is set up after the receive type and before the numeric fields, and
            ' shares the same tooltip and parameter info.
            objMfpFaxSetting.ctlRingPattern.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern), _
                                                  Utility.CAdmin.GetRingPatternItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, _
                                                  CConst.DoDispValueOnSpread.Yes)

            '各AminTextコントロールの設定
            objMfpFaxSetting.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), GUI.UserComponent.PsaInputText.ControlType.NumberNoFloat, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)

            '各AdminTextコントロールの設定
            Dim objDefineFaxTimeOfRecive As Define.Objects.Defines.Parameter.CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive, objDevice)
            ' Only TimeOfReceive has its limits set here, in InitControl. GetDefineItem ignores
            ' objDevice for this type, so calling GetDefineItem elsewhere does not apply these
            ' ranges.
            Dim fmt As DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType = objDevice.WhatIsMyFaxMarketArea
            ' The market area is compared with plain numbers and sets Min and Max as text. Value 2
            ' gives 3 to 14, value 23 gives 4 to 29, value 31 gives 0 to 8, value 25 gives 0 to 9,
            ' and any other value gives 0 to 45.
            If fmt = 2 Then
                objDefineFaxTimeOfRecive.Min = "3"
                objDefineFaxTimeOfRecive.Max = "14"
            ElseIf fmt = 23 Then
                objDefineFaxTimeOfRecive.Min = "4"
                objDefineFaxTimeOfRecive.Max = "29"
            ElseIf fmt = 31 Then
                objDefineFaxTimeOfRecive.Min = "0"
                objDefineFaxTimeOfRecive.Max = "8"
            ElseIf fmt = 25 Then
                objDefineFaxTimeOfRecive.Min = "0"
                objDefineFaxTimeOfRecive.Max = "9"
            Else
                ' Both Min and Max are always written, so a range set for one market area cannot
                ' carry over to a later call for a device in another area.
                objDefineFaxTimeOfRecive.Min = "0"
                objDefineFaxTimeOfRecive.Max = "45"
            End If
            ' Receives the define item whose Min and Max were just set, with NumberNoFloat input,
            ' so whole numbers in the chosen range are what the text box is set up to take.
            objMfpFaxSetting.ctlTimeOfReceive.InitControl(objDefineFaxTimeOfRecive, GUI.UserComponent.PsaInputText.ControlType.NumberNoFloat, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)
            ' Passing objDevice makes GetDefineItem lower the redial count Max by market area
            ' before the child sees it. The receive count above gets the same treatment in the
            ' same way.
            objMfpFaxSetting.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), GUI.UserComponent.PsaInputText.ControlType.NumberNoFloat, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)
            ' No device is passed, so the redial interval keeps the limits of its define item
            ' whatever the market area.
            objMfpFaxSetting.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), GUI.UserComponent.PsaInputText.ControlType.NumberNoFloat, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)
            '各AminTelFaxコントロールの設定
            objMfpFaxSetting.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), _
                                                  objMfpFaxSetting.ToolTip1, _
                                                  objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'CheckコントロールのON/OFF設定
            objMfpFaxSetting.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'CheckコントロールのON/OFF設定
            objMfpFaxSetting.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Monitor volume is one number; the split send and receive volumes are handled by the
            ' next child.
            objMfpFaxSetting.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), GUI.UserComponent.PsaInputText.ControlType.NumberNoFloat, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)

            ' This child takes the send and receive volume define items directly from
            ' Define.Validater rather than through GetDefineItem, which has no case for
            ' ctlSoundVolumeSR.
            objMfpFaxSetting.ctlSoundVolumeSR.InitControl(Define.Validater.DefDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.SendVolume, _
                                                  Define.Validater.DefDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, _
                                                  GUI.UserComponent.PsaInputText.ControlType.NumberNoFloat, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)

            'CheckコントロールのON/OFF設定(V34手動送受信)
            objMfpFaxSetting.ctlManualReceptionV34.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '外線時他に転送
            objMfpFaxSetting.ctlExternalPhoneSeparation.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            '全てFAXの受信を印刷許可
            objMfpFaxSetting.ctlReceivePrintPermission.InitControl(objParameterInfo.Permission, objParameterInfo.Disapproval, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'TTI文字の大きさ
            objMfpFaxSetting.ctlTTIFontHeight.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTTIFontHeight), Utility.CAdmin.GetTTIFontHeightTypeItemList(), _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'CheckコントロールのON/OFF設定
            objMfpFaxSetting.ctlSenderInfoApportion.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'オートF3
            objMfpFaxSetting.ctlFaxSendCircuitSetting.InitControl(Nothing, Utility.CAdmin.GetFaxSendCircuitItemList(), _
                                                  objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The panel keeps the state set up above; only the local reference is cleared.
            objMfpFaxSetting = Nothing

        End Sub

        '''-------------------------------------------------
        '''<summary>
        ''' 項目名によりDefineItemを取得する。
        '''</summary>
        '''<param name="enmType">項目名</param>
        '''<remarks>
        '''</remarks>
        '''-------------------------------------------------
        Private Shared Function GetDefineItem(enmType As CConst.TypeAdminSetting, Optional objDevice As DataObjectV62.CDevice = Nothing) As Define.Objects.Defines.Parameter.CDefineItem
            ' Maps a settings type to its define item under
            ' Define.Validater.DefDevicePermanentSetting_Fax. It has no case for ctlFaxIdName,
            ' ctlSoundVolumeSR, ctlSenderInfoApportion or ctlFaxSendCircuitSetting, so those
            ' return Nothing. objDevice matters only for ctlNumberOfReceive and ctlNumberOfRedial,
            ' where it sets Max on the define item before returning it.
            Dim objDeviceFaxSetting As Define.Objects.DevicePermanentSetting.CFax = Define.Validater.DefDevicePermanentSetting_Fax

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    'FaxID
                    Return objDeviceFaxSetting.FaxID.ID
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    'FAX送信元名
                    Return objDeviceFaxSetting.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objDeviceFaxSetting.Information.Tti
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objDeviceFaxSetting.Information.Rti
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    Return objDeviceFaxSetting.Information.PrintReceiversName
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objDeviceFaxSetting.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objDeviceFaxSetting.CircuitParameter.ReceiveType
                Case CConst.TypeAdminSetting.ctlRingPattern
                    Return objDeviceFaxSetting.CircuitParameter.RingPattern
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    ' With no device given, Max is left as the define item already holds it. Only
                    ' oseaTC_I (Max 3) and northAmerica (Max 2) lower it. Any other region gets
                    ' the default Max of 15.
                    If objDevice IsNot Nothing Then
                        ' The market area is read once per call, and only Max is written; Min
                        ' keeps whatever the define item holds.
                        Select Case objDevice.WhatIsMyFaxMarketArea()
                            Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.oseaTC_I
                                objDeviceFaxSetting.CircuitParameter.NumberOfReceive.Max = "3"
                            Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.northAmerica
                                objDeviceFaxSetting.CircuitParameter.NumberOfReceive.Max = "2"
                            Case Else
                                objDeviceFaxSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    ' The same define item is returned whether or not Max was changed, so callers
                    ' cannot tell from the result which branch ran.
                    Return objDeviceFaxSetting.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    ' No market area handling happens here; InitControl sets Min and Max on this
                    ' item itself after fetching it.
                    Return objDeviceFaxSetting.CircuitParameter.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    ' As with the receive count, a missing device leaves Max unchanged.
                    ' northAmerica, barsilLatinAmerica and oseaTC_I get Max 2. eastAsia, gulf,
                    ' russia and northAsia get Max 1. Other regions get the default Max of 7.
                    If objDevice IsNot Nothing Then
                        ' Only Max is written in each branch, and as text, matching how Max is
                        ' written for the receive count.
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.northAmerica, _
                            DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.barsilLatinAmerica, _
                            DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.oseaTC_I
                                objDeviceFaxSetting.CircuitParameter.NumberOfReDial.Max = "2"
                            Case DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.eastAsia, _
                                 DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.gulf, _
                                 DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.russia, _
                                 DataObjectV62.Device.Common.CEnumDefine.FaxMarketAreaType.northAsia
                                objDeviceFaxSetting.CircuitParameter.NumberOfReDial.Max = "1"
                            Case Else
                                objDeviceFaxSetting.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7
                        End Select
                    End If
                    ' For example, a device in russia returns this item with Max "1", and a device
                    ' in an area not listed returns it with Max "7".
                    Return objDeviceFaxSetting.CircuitParameter.NumberOfReDial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    ' Returned as defined, with no change by device or market area.
                    Return objDeviceFaxSetting.CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objDeviceFaxSetting.CircuitParameter.AutoCircuitChange
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objDeviceFaxSetting.CircuitParameter.AnsweringDevice
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objDeviceFaxSetting.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objDeviceFaxSetting.CircuitParameter.CircuitMonitorSound.Volume
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    Return objDeviceFaxSetting.CircuitParameter.ManualReceptionV34
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    Return objDeviceFaxSetting.CircuitParameter.ExternalPhoneSeparation
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    Return objDeviceFaxSetting.SendReceiveMode.ReceivePrintPermission
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    Return objDeviceFaxSetting.Information.FontHeight
            End Select
            ' Only reached when enmType matches no case above, since every case returns directly.
            objDeviceFaxSetting = Nothing

            ' Callers such as InitControl pass this Nothing straight to a child, as they also do
            ' explicitly for FaxIdName and FaxSendCircuitSetting.
            Return Nothing

        End Function

    End Class
End Namespace
