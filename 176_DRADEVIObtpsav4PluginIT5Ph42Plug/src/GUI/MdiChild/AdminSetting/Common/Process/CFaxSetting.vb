' Connects generic admin-setting code to the fax panel (MfpFaxSetting). Callers pass a
' CConst.TypeAdminSetting value, and this class reads, resets, shows or sets up the matching
' sub-control without knowing the panel's layout. Every public Shared method receives the panel as
' a plain Control, casts it through GetControlType, then picks the sub-control with a Select Case
' on the setting type. InitControl fetches each item's definition from GetDefineItem and applies
' fax-market-area limits to some ranges. GetDefaultData reads reset values from a settings object
' the caller passes in, and GUIToObject writes the whole panel back into a settings object in one
' call.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process

    ''' <summary>
    ''' <para>クラス名    ： CFaxSetting </para>
    ''' <para>説明        ： 設定管理->本体設定->FAX設定のUIコントロールクラス </para>
    ''' <para>作成日 　　 ： 2022.04.12</para>
    ''' <para>e-Capture V4.0.0 対応</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFaxSetting

        ''' <summary>
        ''' Caps written to NumberOfReDial.Max in GetDefineItem: 7 for areas not listed, 2 and 1 for
        ''' the listed areas. They are kept as strings because Max and Min on the definition items
        ''' are assigned strings throughout this class.
        ''' </summary>
        Private Const DEF_NUMBEROFREDIAL_7 As String = "7"
        ''' <summary>
        ''' Used for two caps in GetDefineItem: the redial cap for the United Kingdom areas and
        ''' China, and the receive-count cap for UnitedKingdom_ExceptIreland.
        ''' </summary>
        Private Const DEF_NUMBEROFREDIAL_2 As String = "2"
        ''' <summary>
        ''' Redial cap for Denmark, Sweden, Finland and Norway. With a cap of 1, these areas allow
        ''' at most one redial.
        ''' </summary>
        Private Const DEF_NUMBEROFREDIAL_1 As String = "1"
        ''' <summary>
        ''' Receive-count Max for every market area not named in the NumberOfReceive case of
        ''' GetDefineItem, written only when a device is supplied.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        'C10069_対応 Start
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"
        'C10069_対応 End

        ''' <summary>
        ''' オブジェクトタイプ取得処理
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpFaxSetting
            ' DirectCast throws InvalidCastException when objControl is some other Control type. A
            ' Nothing argument passes through as Nothing, so the caller then fails with
            ' NullReferenceException at the first member access. Every public method except
            ' GUIToObject and GetDefaultData reaches its sub-controls through this cast.
            ' GetDefaultData uses it only for the two items whose reset value comes from the
            ' control.
            Return DirectCast(objControl, MfpFaxSetting)
        End Function

        ''' <summary>
        ''' 画面に表示されている値を返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Assigning the function name sets "" as the result. A setting type that matches no
            ' case below, such as one that belongs to another settings panel, therefore returns an
            ' empty string rather than Nothing.
            GetDisplayData = ""
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)
            ' Each case returns the matching sub-control's GetValue. GetDisplayValue, GetControl
            ' and VisibleTargetPanel cover the same 24 setting types. A new fax item therefore
            ' needs a case in each of them, plus setup in InitControl and a reset value in
            ' GetDefaultData.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objMfpFaxSetting.ctlFaxID.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    ' The name list control has its own GetValue. Its reset value also comes from
                    ' the control (GetOriginalValue) rather than from the settings object.
                    Return objMfpFaxSetting.ctlFaxIdNameList.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objMfpFaxSetting.ctlFaxIdName.GetValue()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objMfpFaxSetting.ctlTtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    Return objMfpFaxSetting.ctlTTIFontHeight.GetValue()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objMfpFaxSetting.ctlRtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    Return objMfpFaxSetting.ctlPrintReceiversName.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objMfpFaxSetting.ctlDialType.GetValue()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objMfpFaxSetting.ctlReceiveType.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    ' This control's allowed maximum depends on the device's fax market area.
                    ' GetDefineItem writes it when InitControl runs.
                    Return objMfpFaxSetting.ctlNumberOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    ' This control's allowed range is set per market area inside InitControl
                    ' before the control is initialized.
                    Return objMfpFaxSetting.ctlTimeOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return objMfpFaxSetting.ctlNumberOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objMfpFaxSetting.ctlIntervalOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    ' This one control covers four device fields. GetDefaultData builds its reset
                    ' value through the control's CreateValueList rather than from a single
                    ' property.
                    Return objMfpFaxSetting.ctlAutoCircuitChange.GetValue()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objMfpFaxSetting.ctlAnsweringDevice.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objMfpFaxSetting.ctlSoundEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objMfpFaxSetting.ctlSoundVolume.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    ' This control carries two numbers, send and receive volume. InitControl gives
                    ' them two separate definition items, and GetDefaultData expresses the pair as
                    ' "send:receive".
                    Return objMfpFaxSetting.ctlSoundVolumeSR.GetValue()
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    Return objMfpFaxSetting.ctlManualReceptionV34.GetValue()
                Case CConst.TypeAdminSetting.ctlRingPattern
                    Return objMfpFaxSetting.ctlRingPattern.GetValue()
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    Return objMfpFaxSetting.ctlExternalPhoneSeparation.GetValue()
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    Return objMfpFaxSetting.ctlReceivePrintPermission.GetValue()
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    Return objMfpFaxSetting.ctlSenderInfoApportion.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    Return objMfpFaxSetting.ctlFaxSendCircuitSetting.GetValue()

            End Select
        End Function

        ''' <summary>
        ''' 画面に表示されている実値を返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Same empty-string fallback as GetDisplayData when the setting type has no case here.
            GetDisplayValue = ""
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)
            ' Mirrors GetDisplayData case for case, but calls GetText instead of GetValue on the
            ' same sub-controls. The two results can differ, for example where a list control's
            ' shown text is not its stored value.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objMfpFaxSetting.ctlFaxID.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdNameList
                    Return objMfpFaxSetting.ctlFaxIdNameList.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objMfpFaxSetting.ctlFaxIdName.GetText()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objMfpFaxSetting.ctlTtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlTTIFontHeight
                    Return objMfpFaxSetting.ctlTTIFontHeight.GetText()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objMfpFaxSetting.ctlRtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    Return objMfpFaxSetting.ctlPrintReceiversName.GetText()
                Case CConst.TypeAdminSetting.ctlDialType
                    Return objMfpFaxSetting.ctlDialType.GetText()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objMfpFaxSetting.ctlReceiveType.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    Return objMfpFaxSetting.ctlNumberOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    Return objMfpFaxSetting.ctlTimeOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return objMfpFaxSetting.ctlNumberOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objMfpFaxSetting.ctlIntervalOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objMfpFaxSetting.ctlAutoCircuitChange.GetText()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objMfpFaxSetting.ctlAnsweringDevice.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objMfpFaxSetting.ctlSoundEnable.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objMfpFaxSetting.ctlSoundVolume.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                    Return objMfpFaxSetting.ctlSoundVolumeSR.GetText()
                Case CConst.TypeAdminSetting.ctlManualReceptionV34
                    Return objMfpFaxSetting.ctlManualReceptionV34.GetText()
                Case CConst.TypeAdminSetting.ctlRingPattern
                    Return objMfpFaxSetting.ctlRingPattern.GetText()
                Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                    Return objMfpFaxSetting.ctlExternalPhoneSeparation.GetText()
                Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                    Return objMfpFaxSetting.ctlReceivePrintPermission.GetText()
                Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                    Return objMfpFaxSetting.ctlSenderInfoApportion.GetText()
                Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                    ' Last of the 24 types. Any type after this falls out of the Select with the
                    ' "" set above.
                    Return objMfpFaxSetting.ctlFaxSendCircuitSetting.GetText()
            End Select
        End Function

        ''' <summary>
        ''' コントロールの参照を返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)
            ' Returns the sub-control typed as the base Control, so callers can work with any item
            ' through one interface. Unlike the two getters above, an unmatched type yields
            ' Nothing, so callers must check for it before use.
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
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' 元に戻す時のデータを返す
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, objControl As Control) As String
            ' Starts as "" so a setting type with no case below returns an empty string.
            Dim wRet As String = ""
            ' Reset values come from PermanentSetting.Fax of the settings object passed in, not
            ' from the panel. The exceptions are the two cases that return early: the name list
            ' and automatic circuit change, which ask the control.
            With objOriginalDeviceAdminSetting.PermanentSetting.Fax
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlFaxID
                        wRet = .FaxID.ID
                    Case CConst.TypeAdminSetting.ctlFaxIdNameList
                        ' The name list keeps its own original value inside the control. This case
                        ' returns directly and skips wRet; objControl must be the fax panel here
                        ' or the cast fails.
                        Return GetControlType(objControl).ctlFaxIdNameList.GetOriginalValue()
                    Case CConst.TypeAdminSetting.ctlFaxIdName
                        ' The reset value for the selected sender name is FaxSender.DefaultVal,
                        ' not an entry read from the sender list.
                        wRet = .FaxSender.DefaultVal
                    Case CConst.TypeAdminSetting.ctlTtiInfo
                        wRet = .Information.Tti
                    Case CConst.TypeAdminSetting.ctlTTIFontHeight
                        wRet = .Information.FontHeight       'TTIフォントサイズ
                    Case CConst.TypeAdminSetting.ctlRtiInfo
                        wRet = .Information.Rti
                    Case CConst.TypeAdminSetting.ctlPrintReceiversName
                        ' Non-string properties like this one are converted implicitly when
                        ' assigned to the String wRet. A Boolean therefore becomes "True" or
                        ' "False", the same text the explicit ToString calls below produce.
                        wRet = .Information.IsPrintReceiversName
                    Case CConst.TypeAdminSetting.ctlDialType
                        wRet = .CircuitParameter.DialType
                    Case CConst.TypeAdminSetting.ctlRingPattern
                        wRet = .CircuitParameter.RingPattern
                    Case CConst.TypeAdminSetting.ctlReceiveType
                        wRet = .CircuitParameter.ReceiveType
                    Case CConst.TypeAdminSetting.ctlNumberOfReceive
                        wRet = .CircuitParameter.NumberOfReceive
                    Case CConst.TypeAdminSetting.ctlTimeOfReceive
                        wRet = .CircuitParameter.TimeOfReceive
                    Case CConst.TypeAdminSetting.ctlNumberOfRedial
                        wRet = .CircuitParameter.NumberOfReDial
                    Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                        wRet = .CircuitParameter.IntervalOfReDial
                    Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                        With .CircuitParameter
                            ' Combines four fields into one reset value through the control: the
                            ' automatic switch flag, the outer telephone's sound flag and call
                            ' time, and the tel/fax voice check. The format of that value is
                            ' whatever CreateValueList builds, and the result is returned without
                            ' passing through wRet.
                            Return GetControlType(objControl).ctlAutoCircuitChange.CreateValueList(.IsAutoCircuitChange, .OuterTelephone.IsSound, .OuterTelephone.CallTime, .IsTelFaxVoiceCheck)
                        End With
                    Case CConst.TypeAdminSetting.ctlAnsweringDevice
                        ' ToString on the flag gives "True" or "False", matching the implicit
                        ' conversions used for the other on/off items.
                        wRet = .CircuitParameter.IsAnsweringDevice.ToString
                    Case CConst.TypeAdminSetting.ctlSoundEnable
                        wRet = .CircuitParameter.CircuitMonitorSound.IsEnable.ToString
                    Case CConst.TypeAdminSetting.ctlSoundVolume
                        wRet = .CircuitParameter.CircuitMonitorSound.Volume
                    Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                        ' Joins the two volumes with a colon in send-then-receive order. For
                        ' example, SendVolume 3 and ReceiveVolume 5 give "3:5", which the
                        ' two-value volume control is expected to read back in the same order.
                        wRet = .CircuitParameter.CircuitMonitorSound.SendVolume & ":" & .CircuitParameter.CircuitMonitorSound.ReceiveVolume
                    Case CConst.TypeAdminSetting.ctlManualReceptionV34
                        wRet = .CircuitParameter.IsManualReceptionV34
                    Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                        wRet = .CircuitParameter.IsExternalPhoneSeparation
                    Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                        ' Taken from SendReceiveMode rather than CircuitParameter. The
                        ' receive-print permission belongs to a different group of the fax
                        ' settings.
                        wRet = .SendReceiveMode.IsReceivePrintPermissionAll
                    Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                        wRet = .EnableSenderInfoApportion.ToString
                    Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                        ' The currently selected send circuit is read directly from the Fax group
                        ' without a sub-object.
                        wRet = .FaxSendCircuitSetting
                End Select
            End With

            ' Reached by every case except the two that return early, and by any unmatched type
            ' with "".
            Return (wRet)
        End Function

        ''' <summary>
        ''' コントロールを表示する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            ' This only makes items visible. Nothing in this method hides an item, and an
            ' unmatched type changes nothing, so any hiding has to happen before or outside this
            ' call.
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
        End Sub

        ''' <summary>
        ''' GUIからオブジェクトに変換
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)
            ' Writes the whole panel back in one call to the panel's own GUIToObject. Unlike the
            ' other methods, no setting type is involved and no single item can be written on its
            ' own here.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' 各項目のUIコントロールの初期化
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <param name="objDevice"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV613.CDevice)
            ' Each item is set up with one InitControl call that passes the panel's shared
            ' ToolTip1, objParameterInfo and DoDispValueOnSpread.Yes. List and text items also get
            ' a definition item from GetDefineItem and, for lists, a choice list from
            ' Utility.CAdmin. On/off items get a message pair from objParameterInfo instead of a
            ' definition item. Only the receive count, receive wait time and redial count pass
            ' objDevice to GetDefineItem, so only those pick up market-area limits. The
            ' sender-name choices are built from the FaxSenderInfoList already stored in
            ' objDevice's own admin setting.
            Dim objMfpFaxSetting As MfpFaxSetting = GetControlType(objControl)
            'FAX ID
            objMfpFaxSetting.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), UserComponent.PsaInputText.ControlType.PhoneNumber, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            'FAX IDネーム登録
            objMfpFaxSetting.ctlFaxIdNameList.InitControl(objMfpFaxSetting.ToolTip1, objParameterInfo, Common.CConst.DoDispValueOnSpread.Yes)

            'FAX選択等場合のFAX IDネーム登録対応
            objMfpFaxSetting.ctlFaxIdName.InitControl(Nothing, Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'TTI設定
            objMfpFaxSetting.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), Utility.CAdmin.GetTtiInfoItemList(objDevice), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'RTI設定
            objMfpFaxSetting.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), Utility.CAdmin.GetRtiInfoItemList(objDevice), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '受信者名印字
            objMfpFaxSetting.ctlPrintReceiversName.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            '回線パラメーター
            'ダイアル種別
            objMfpFaxSetting.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), Utility.CAdmin.GetDialTypeItemList(objDevice), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '受信タイプ
            objMfpFaxSetting.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), Utility.CAdmin.GetReceiveTypeItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'RING PATTERN
            objMfpFaxSetting.ctlRingPattern.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern), Utility.CAdmin.GetRingPatternItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '受信回数
            objMfpFaxSetting.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), UserComponent.PsaInputText.ControlType.NumericUpDown, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            '受信待ち時間
            Dim objTimeOfReceive = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive, objDevice)
            ' The wait-time range is written onto the fetched definition item before that item is
            ' handed to ctlTimeOfReceive. The control is therefore built with the device's area
            ' range. For example, a Turkey device allows 4 to 29, and an area not listed allows 0
            ' to 45.
            Select Case objDevice.WhatIsMyFaxMarketArea
                ' This matches UnitedKingdom only. UnitedKingdom_ExceptIreland, which
                ' GetDefineItem treats separately for the receive count, is not listed here and
                ' falls to Case Else with 0 to 45.
                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.UnitedKingdom  '<-- F324-800
                    ' The United Kingdom minimum reuses the constant "3", giving a range of 3 to
                    ' 14.
                    objTimeOfReceive.Min = DEF_NUMBEROFRECIVE_3   '<-- F324-800
                    objTimeOfReceive.Max = "14"      '<-- F324-800
                ' Turkey is the other listed area with a non-zero minimum.
                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.Turkey  '<-- F324-142,F326-1015
                    objTimeOfReceive.Min = "4"    '<-- F324-142,F326-1015
                    objTimeOfReceive.Max = "29"      '<-- F324-142,F326-1015
                ' Brazil allows 0 to 8.
                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.Brazil
                    objTimeOfReceive.Min = "0"
                    objTimeOfReceive.Max = "8"
                ' Latinamerica allows 0 to 9, one more than Brazil.
                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.Latinamerica  'C10862_対応 Add    '<-- F326-839
                    objTimeOfReceive.Min = "0"    'C10862_対応 Add    '<-- F326-839
                    'C10832_対応 Start
                    objTimeOfReceive.Max = "9"
                    'C10832_対応 End
                Case Else
                    ' Both Min and Max are written on every path of this Select. The range given
                    ' to the control therefore never depends on what the definition item held
                    ' before.
                    objTimeOfReceive.Min = "0"
                    objTimeOfReceive.Max = "45"
            End Select
            'C10069_対応 End
            objMfpFaxSetting.ctlTimeOfReceive.InitControl(objTimeOfReceive, UserComponent.PsaInputText.ControlType.NumericUpDown, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            '再送回数
            objMfpFaxSetting.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), UserComponent.PsaInputText.ControlType.NumericUpDown, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            '再送間隔
            objMfpFaxSetting.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), UserComponent.PsaInputText.ControlType.NumericUpDown, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            '自動回線切替設定
            'C10577 Start
            objMfpFaxSetting.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'C10577 End
            '応答装置接続時のみ
            objMfpFaxSetting.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '回線モニター音
            objMfpFaxSetting.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '音量
            'C10527_対応 Start
            objMfpFaxSetting.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), UserComponent.PsaInputText.ControlType.NumericUpDown, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            '送信音量/受信音量
            objMfpFaxSetting.ctlSoundVolumeSR.InitControl(Define.Validater.DefDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.SendVolume, Define.Validater.DefDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.ReceiveVolume, UserComponent.PsaInputText.ControlType.NumericUpDown, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            'C10527_対応 End
            'V.34手動受信
            objMfpFaxSetting.ctlManualReceptionV34.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '着信機能選択
            objMfpFaxSetting.ctlExternalPhoneSeparation.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            '送受信モード
            '印刷許可

            objMfpFaxSetting.ctlReceivePrintPermission.InitControl(objParameterInfo.Permission, objParameterInfo.Disapproval, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            '以下は廃止した情報 （廃止した物も設定はされるため、項目を削除したことでデータがDELETEされる事は無い。）
            '履歴データは退避し手動で持って行くことを想定している。

            'FAXフォントサイズ
            objMfpFaxSetting.ctlTTIFontHeight.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTTIFontHeight), Utility.CAdmin.GetTTIFontHeightTypeItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '送信者情報代理印字
            objMfpFaxSetting.ctlSenderInfoApportion.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'L02746_対応Start
            '選択中の回線
            objMfpFaxSetting.ctlFaxSendCircuitSetting.InitControl(Nothing, Utility.CAdmin.GetFaxSendCircuitItemList(), objMfpFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'L02746_対応End

        End Sub

        ''' <summary>
        ''' 固有項目の定義チェックオブジェクト取得
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As DataObjectV613.CDevice = Nothing) As Define.Objects.Defines.Parameter.CDefineItem   'C10069_対応 Add Arg
            ' Every definition item comes from Define.Validater.DefDevicePermanentSetting_Fax, and
            ' InitControl passes the returned CDefineItem straight to the matching control.
            ' Setting types with no case here fall to Case Else and get Nothing. Examples are the
            ' selected sender name, the two-value volume, sender-info apportion and the send
            ' circuit; InitControl supplies those items differently.
            With Define.Validater.DefDevicePermanentSetting_Fax
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlFaxID
                        Return .FaxID.ID
                    Case CConst.TypeAdminSetting.ctlFaxIdNameList
                        ' For the name list, the item is the Name definition of a single
                        ' FaxSenderInfo entry, not of the list as a whole.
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
                        'C10069_対応 Start
                        If objDevice IsNot Nothing Then
                            ' The receive count cap depends on the fax market area.
                            ' UnitedKingdom_ExceptIreland is capped at 2 and China at 3, and the
                            ' cap is written onto the Max of the definition item returned below.
                            ' No area check is made when objDevice is Nothing, and other areas get
                            ' the default Max of 15.
                            Select Case objDevice.WhatIsMyFaxMarketArea
                                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.UnitedKingdom_ExceptIreland  '<-- F324-800_ver4.2
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFREDIAL_2    '<-- F324-800_ver4.2
                                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.China   '<-- F326-1056
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3  '<-- F326-1056
                                Case Else
                                    .CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                            End Select
                        End If
                        'C10069_対応 End
                        Return .CircuitParameter.NumberOfReceive
                    ' Returned without any area handling. InitControl writes this item's Min and
                    ' Max itself after this call returns.
                    Case CConst.TypeAdminSetting.ctlTimeOfReceive
                        Return .CircuitParameter.TimeOfReceive
                    Case CConst.TypeAdminSetting.ctlNumberOfRedial
                        'C10069_対応 Start
                        If objDevice IsNot Nothing Then
                            ' Redial caps by area: both United Kingdom areas and China get 2;
                            ' Denmark, Sweden, Finland and Norway get 1; all others get 7. For
                            ' example, a Norway device gets Max "1". The whole Select is skipped
                            ' when objDevice is Nothing.
                            Select Case objDevice.WhatIsMyFaxMarketArea
                                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.UnitedKingdom_ExceptIreland, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.UnitedKingdom, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.China
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_2
                                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.Denmark, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.Sweden, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.Finland, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.FaxMarketAreaType.Norway
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_1
                                Case Else
                                    .CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7
                            End Select
                        End If
                        'C10069_対応 End
                        Return .CircuitParameter.NumberOfReDial
                    Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                        Return .CircuitParameter.IntervalOfReDial
                    Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                        ' One definition item is used for automatic circuit change, although the
                        ' control holds four fields.
                        Return .CircuitParameter.AutoCircuitChange
                    Case CConst.TypeAdminSetting.ctlAnsweringDevice
                        Return .CircuitParameter.AnsweringDevice
                    Case CConst.TypeAdminSetting.ctlSoundEnable
                        Return .CircuitParameter.CircuitMonitorSound.Enable
                    Case CConst.TypeAdminSetting.ctlSoundVolume
                        ' Only the single volume has an entry here. The send and receive volumes
                        ' are passed to their control directly in InitControl.
                        Return .CircuitParameter.CircuitMonitorSound.Volume
                    Case CConst.TypeAdminSetting.ctlManualReceptionV34
                        Return .CircuitParameter.ManualReceptionV34
                    Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                        Return .CircuitParameter.ExternalPhoneSeparation
                    Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                        Return .SendReceiveMode.ReceivePrintPermission
                    Case CConst.TypeAdminSetting.ctlTTIFontHeight
                        Return .Information.FontHeight
                    Case Else
                        ' Returned for every type without its own definition item. Callers that
                        ' pass such a type get Nothing rather than an exception.
                        Return Nothing
                End Select
            End With
        End Function

    End Class
End Namespace
