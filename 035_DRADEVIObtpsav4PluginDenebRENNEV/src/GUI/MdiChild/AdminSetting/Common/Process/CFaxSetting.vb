' Maps each fax admin setting type to the matching child input control on an MfpFaxSetting panel
' and runs one per-setting operation on it: reading its stored value or its shown text, returning
' the control itself, making it visible, or reading the matching value from an original device
' admin setting object. Every public method receives the panel as a plain Control and casts it
' through GetControlType, so any other control type fails at that cast. InitControl prepares each
' child with its define item (limits), its choice list, the panel's shared ToolTip1 and the
' parameter info, and narrows numeric ranges by the device's fax market area. GetDefineItem
' supplies those define items. GUIToObject hands the finished panel state to the panel's own
' GUIToObject, which writes it into the device admin setting object.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process
''' <summary>
''' There are no fields, only Shared members and constants, so each call works only on the panel and
''' objects passed in. The same Select over CConst.TypeAdminSetting is repeated in every public
''' method, so a new fax setting needs a Case in each of them to be read, shown, found and
''' defaulted.
''' </summary>
Public Class CFaxSetting
    ''' <summary>
    ''' DEF_NUMBEROFREDIAL_7 is the redial-count Max that GetDefineItem writes for any fax market
    ''' area without a case of its own. It is a string because the define items' Min and Max are
    ''' always assigned strings in this class.
    ''' </summary>
    Private Const DEF_NUMBEROFREDIAL_7 As String = "7"
    Private Const DEF_NUMBEROFREDIAL_2 As String = "2"
    Private Const DEF_NUMBEROFREDIAL_1 As String = "1"
    ''' <summary>
    ''' DEF_NUMBEROFRECIVE_15 is the receive-count Max that GetDefineItem writes for any market area
    ''' other than Asia and TruncatedEurope.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
    Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
    Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

#Region "privatemethod"

    ''' <summary>Controlタイプをキャスト</summary>
    ''' <param name="objControl">対象コントロール</param>
    ''' <returns>キャスト後オブジェクト</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpFaxSetting
        ' CType does a checked cast: a control that is not an MfpFaxSetting throws
        ' InvalidCastException here. A Nothing argument comes back as Nothing, and the caller's
        ' next member access then throws NullReferenceException. There is no fallback for either
        ' case.
        Return CType(objControl, MfpFaxSetting)
    End Function

#End Region

#Region "publicmethod"
    ''' <summary>データグリッド表示用文字列を取得</summary>
    ''' <param name="objControl">対象コントロール</param>
    ''' <param name="enmType">設定タイプ</param>
    ''' <returns>データグリッド表示用文字列</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDisplayData(ByVal objControl As Control, _
                                                    ByVal enmType As CConst.TypeAdminSetting) _
                                                    As String

        ' Starting from an empty string means a setting type with no Case below returns "" rather
        ' than Nothing.
        Dim strValue As String = ""
        ' The cast runs before the Select, so a control of the wrong type fails even when enmType
        ' matches no fax setting.
        Dim objContorlFaxSetting As MfpFaxSetting = GetControlType(objControl)

        ' Each branch reads the child's GetValue. GetDisplayValue below walks the same setting
        ' types but reads GetText, so the two methods can return different strings for the same
        ' child.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                strValue = objContorlFaxSetting.ctlFaxID.GetValue()
            Case CConst.TypeAdminSetting.ctlFaxIdNameList
                strValue = objContorlFaxSetting.ctlFaxIdNameList.GetValue()
            Case CConst.TypeAdminSetting.ctlFaxIdName
                strValue = objContorlFaxSetting.ctlFaxIdName.GetValue()
            Case CConst.TypeAdminSetting.ctlTtiInfo
                strValue = objContorlFaxSetting.ctlTtiInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlTTIFontHeight
                strValue = objContorlFaxSetting.ctlTTIFontHeight.GetValue()
            Case CConst.TypeAdminSetting.ctlRtiInfo
                strValue = objContorlFaxSetting.ctlRtiInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                strValue = objContorlFaxSetting.ctlPrintReceiversName.GetValue()
            Case CConst.TypeAdminSetting.ctlDialType
                strValue = objContorlFaxSetting.ctlDialType.GetValue()
            Case CConst.TypeAdminSetting.ctlReceiveType
                strValue = objContorlFaxSetting.ctlReceiveType.GetValue()
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                strValue = objContorlFaxSetting.ctlNumberOfReceive.GetValue()
            Case CConst.TypeAdminSetting.ctlTimeOfReceive
                strValue = objContorlFaxSetting.ctlTimeOfReceive.GetValue()
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                strValue = objContorlFaxSetting.ctlNumberOfRedial.GetValue()
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                strValue = objContorlFaxSetting.ctlIntervalOfRedial.GetValue()
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                strValue = objContorlFaxSetting.ctlAutoCircuitChange.GetValue()
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                strValue = objContorlFaxSetting.ctlAnsweringDevice.GetValue()
            Case CConst.TypeAdminSetting.ctlSoundEnable
                strValue = objContorlFaxSetting.ctlSoundEnable.GetValue()
            Case CConst.TypeAdminSetting.ctlSoundVolume
                strValue = objContorlFaxSetting.ctlSoundVolume.GetValue()
            Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                strValue = objContorlFaxSetting.ctlSoundVolumeSR.GetValue()
            Case CConst.TypeAdminSetting.ctlManualReceptionV34
                strValue = objContorlFaxSetting.ctlManualReceptionV34.GetValue()
            Case CConst.TypeAdminSetting.ctlRingPattern
                strValue = objContorlFaxSetting.ctlRingPattern.GetValue()
            Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                strValue = objContorlFaxSetting.ctlExternalPhoneSeparation.GetValue()
            Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                strValue = objContorlFaxSetting.ctlReceivePrintPermission.GetValue()
            Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                strValue = objContorlFaxSetting.ctlSenderInfoApportion.GetValue()
            Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                strValue = objContorlFaxSetting.ctlFaxSendCircuitSetting.GetValue()
            Case CConst.TypeAdminSetting.ctlPausetime
                strValue = objContorlFaxSetting.ctlPausetime.GetValue()
        End Select
        ' Clearing the local only drops this method's reference. The panel and its children are
        ' still held by the caller.
        objContorlFaxSetting = Nothing
        Return strValue
    End Function

    ''' <summary>データグリッド表示用文字列を取得</summary>
    ''' <param name="objControl">対象コントロール</param>
    ''' <param name="enmType">設定タイプ</param>
    ''' <returns>データグリッド表示用文字列</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDisplayValue(ByVal objControl As Control, _
                                                     ByVal enmType As CConst.TypeAdminSetting) _
                                                     As String

        ' Differs from GetDisplayData only in calling each child's GetText instead of GetValue. An
        ' unmatched setting type again yields "".
        Dim strValue As String = ""
        Dim objContorlFaxSetting As MfpFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                strValue = objContorlFaxSetting.ctlFaxID.GetText()
            Case CConst.TypeAdminSetting.ctlFaxIdNameList
                strValue = objContorlFaxSetting.ctlFaxIdNameList.GetText()
            Case CConst.TypeAdminSetting.ctlFaxIdName
                strValue = objContorlFaxSetting.ctlFaxIdName.GetText()
            Case CConst.TypeAdminSetting.ctlTtiInfo
                strValue = objContorlFaxSetting.ctlTtiInfo.GetText()
            Case CConst.TypeAdminSetting.ctlTTIFontHeight
                strValue = objContorlFaxSetting.ctlTTIFontHeight.GetText()
            Case CConst.TypeAdminSetting.ctlRtiInfo
                strValue = objContorlFaxSetting.ctlRtiInfo.GetText()
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                strValue = objContorlFaxSetting.ctlPrintReceiversName.GetText()
            Case CConst.TypeAdminSetting.ctlDialType
                strValue = objContorlFaxSetting.ctlDialType.GetText()
            Case CConst.TypeAdminSetting.ctlReceiveType
                strValue = objContorlFaxSetting.ctlReceiveType.GetText()
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                strValue = objContorlFaxSetting.ctlNumberOfReceive.GetText()
            Case CConst.TypeAdminSetting.ctlTimeOfReceive
                strValue = objContorlFaxSetting.ctlTimeOfReceive.GetText()
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                strValue = objContorlFaxSetting.ctlNumberOfRedial.GetText()
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                strValue = objContorlFaxSetting.ctlIntervalOfRedial.GetText()
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                strValue = objContorlFaxSetting.ctlAutoCircuitChange.GetText()
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                strValue = objContorlFaxSetting.ctlAnsweringDevice.GetText()
            Case CConst.TypeAdminSetting.ctlSoundEnable
                strValue = objContorlFaxSetting.ctlSoundEnable.GetText()
            Case CConst.TypeAdminSetting.ctlSoundVolume
                strValue = objContorlFaxSetting.ctlSoundVolume.GetText()
            Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                strValue = objContorlFaxSetting.ctlSoundVolumeSR.GetText()
            Case CConst.TypeAdminSetting.ctlManualReceptionV34
                strValue = objContorlFaxSetting.ctlManualReceptionV34.GetText()
            Case CConst.TypeAdminSetting.ctlRingPattern
                strValue = objContorlFaxSetting.ctlRingPattern.GetText()
            Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                strValue = objContorlFaxSetting.ctlExternalPhoneSeparation.GetText()
            Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                strValue = objContorlFaxSetting.ctlReceivePrintPermission.GetText()
            Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                strValue = objContorlFaxSetting.ctlSenderInfoApportion.GetText()
            Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                strValue = objContorlFaxSetting.ctlFaxSendCircuitSetting.GetText()
            Case CConst.TypeAdminSetting.ctlPausetime
                strValue = objContorlFaxSetting.ctlPausetime.GetText()
        End Select
        objContorlFaxSetting = Nothing
        Return strValue
    End Function
    ''' <summary>指定コントロールを取得</summary>
    ''' <param name="objControl">対象コントロール</param>
    ''' <param name="enmType">設定タイプ</param>
    ''' <returns>コントロール</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetControl(ByVal objControl As Control, _
                                                ByVal enmType As CConst.TypeAdminSetting) _
                                                As Control
        ' Returns the child control itself, so the caller can read or change it directly. Unlike
        ' the two string getters, an unmatched type returns Nothing through Case Else, so a caller
        ' must check for Nothing before using the result.
        Dim objContorlFaxSetting As MfpFaxSetting = GetControlType(objControl)
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                Return objContorlFaxSetting.ctlFaxID
            Case CConst.TypeAdminSetting.ctlFaxIdNameList
                Return objContorlFaxSetting.ctlFaxIdNameList
            Case CConst.TypeAdminSetting.ctlFaxIdName
                Return objContorlFaxSetting.ctlFaxIdName
            Case CConst.TypeAdminSetting.ctlTtiInfo
                Return objContorlFaxSetting.ctlTtiInfo
            Case CConst.TypeAdminSetting.ctlTTIFontHeight
                Return objContorlFaxSetting.ctlTTIFontHeight
            Case CConst.TypeAdminSetting.ctlRtiInfo
                Return objContorlFaxSetting.ctlRtiInfo
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                Return objContorlFaxSetting.ctlPrintReceiversName
            Case CConst.TypeAdminSetting.ctlDialType
                Return objContorlFaxSetting.ctlDialType
            Case CConst.TypeAdminSetting.ctlReceiveType
                Return objContorlFaxSetting.ctlReceiveType
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                Return objContorlFaxSetting.ctlNumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive
                Return objContorlFaxSetting.ctlTimeOfReceive
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                Return objContorlFaxSetting.ctlNumberOfRedial
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                Return objContorlFaxSetting.ctlIntervalOfRedial
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                Return objContorlFaxSetting.ctlAutoCircuitChange
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                Return objContorlFaxSetting.ctlAnsweringDevice
            Case CConst.TypeAdminSetting.ctlSoundEnable
                Return objContorlFaxSetting.ctlSoundEnable
            Case CConst.TypeAdminSetting.ctlSoundVolume
                Return objContorlFaxSetting.ctlSoundVolume
            Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                Return objContorlFaxSetting.ctlSoundVolumeSR
            Case CConst.TypeAdminSetting.ctlManualReceptionV34
                Return objContorlFaxSetting.ctlManualReceptionV34
            Case CConst.TypeAdminSetting.ctlRingPattern
                Return objContorlFaxSetting.ctlRingPattern
            Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                Return objContorlFaxSetting.ctlExternalPhoneSeparation
            Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                Return objContorlFaxSetting.ctlReceivePrintPermission
            Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                Return objContorlFaxSetting.ctlSenderInfoApportion
            Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                Return objContorlFaxSetting.ctlFaxSendCircuitSetting
            Case CConst.TypeAdminSetting.ctlPausetime
                Return objContorlFaxSetting.ctlPausetime

            ' Setting types that belong to other panels reach this branch. Callers therefore get
            ' Nothing, not an exception, for them.
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>指定コントロールの初期値を取得</summary>
    ''' <param name="objOriginalDeviceAdminSetting">初期値が格納されたオブジェクト</param>
    ''' <param name="enmType">設定タイプ</param>
    ''' <returns>初期値</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV71.Device.CDeviceAdminSetting, _
                                                    ByVal enmType As CConst.TypeAdminSetting, _
                                                    ByVal objControl As Control) _
                                                    As String
        ' Defaults come from the original device admin setting, not from the panel.
        ' objOriginalDeviceAdminSetting.PermanentSetting.Fax is dereferenced before the Select, so
        ' it must be non-null for every setting type, including the two that then read the panel
        ' instead. An unmatched type returns "".
        Dim strDefaultValue As String = ""
        Dim objFaxSetting As DataObjectV71.Device.AdminSetting.Permanent.CPermanentFax = _
            objOriginalDeviceAdminSetting.PermanentSetting.Fax

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                strDefaultValue = objFaxSetting.FaxID.ID
            Case CConst.TypeAdminSetting.ctlFaxIdNameList
                ' This default comes from the name-list control's GetOriginalValue rather than
                ' from objFaxSetting. This case therefore needs objControl to be the MfpFaxSetting
                ' panel, while most other cases ignore objControl.
                strDefaultValue = GetControlType(objControl).ctlFaxIdNameList.GetOriginalValue()
            Case CConst.TypeAdminSetting.ctlFaxIdName
                ' The name default is the sender's DefaultVal, not an entry from
                ' FaxSenderInfoList.
                strDefaultValue = objFaxSetting.FaxSender.DefaultVal
            Case CConst.TypeAdminSetting.ctlTtiInfo
                strDefaultValue = objFaxSetting.Information.Tti
            Case CConst.TypeAdminSetting.ctlTTIFontHeight
                ' FontHeight shares the Information block with the TTI and RTI values above. Each
                ' is assigned to the string result as it is.
                strDefaultValue = objFaxSetting.Information.FontHeight
            Case CConst.TypeAdminSetting.ctlRtiInfo
                strDefaultValue = objFaxSetting.Information.Rti
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                strDefaultValue = objFaxSetting.Information.IsPrintReceiversName()
            Case CConst.TypeAdminSetting.ctlDialType
                strDefaultValue = objFaxSetting.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlRingPattern
                strDefaultValue = objFaxSetting.CircuitParameter.RingPattern
            Case CConst.TypeAdminSetting.ctlReceiveType
                strDefaultValue = objFaxSetting.CircuitParameter.ReceiveType
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                strDefaultValue = objFaxSetting.CircuitParameter.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive
                strDefaultValue = objFaxSetting.CircuitParameter.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                strDefaultValue = objFaxSetting.CircuitParameter.NumberOfReDial
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                strDefaultValue = objFaxSetting.CircuitParameter.IntervalOfReDial
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                ' The With block lets the four circuit fields below be read from one
                ' CircuitParameter reference.
                With objFaxSetting.CircuitParameter
                    ' Four fields are combined into one string by the control's CreateValueList:
                    ' the auto circuit change flag, the outer telephone's sound flag and call
                    ' time, and the tel/fax voice check flag. Because of this, the layout of the
                    ' default string is decided by the control, not by this method.
                    strDefaultValue = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList(.IsAutoCircuitChange, .OuterTelephone.IsSound, .OuterTelephone.CallTime, .IsTelFaxVoiceCheck)
                End With
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                ' Boolean.ToString gives "True" or "False". The default text for this on/off
                ' setting therefore has that form.
                strDefaultValue = objFaxSetting.CircuitParameter.IsAnsweringDevice.ToString()
            Case CConst.TypeAdminSetting.ctlSoundEnable
                ' The monitor sound flag is read through CircuitMonitorSound and, like the
                ' answering device flag, turned into "True" or "False".
                strDefaultValue = objFaxSetting.CircuitParameter.CircuitMonitorSound.IsEnable.ToString()
            Case CConst.TypeAdminSetting.ctlSoundVolume
                strDefaultValue = objFaxSetting.CircuitParameter.CircuitMonitorSound.Volume
            Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                ' The send and receive volumes are joined with a colon, send first. For example,
                ' send volume 3 and receive volume 5 give "3:5". This default for ctlSoundVolumeSR
                ' is the only one built from two fields with a separator in this method.
                strDefaultValue = objFaxSetting.CircuitParameter.CircuitMonitorSound.SendVolume & ":" & objFaxSetting.CircuitParameter.CircuitMonitorSound.ReceiveVolume
            Case CConst.TypeAdminSetting.ctlManualReceptionV34
                strDefaultValue = objFaxSetting.CircuitParameter.IsManualReceptionV34()
            Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                strDefaultValue = objFaxSetting.CircuitParameter.IsExternalPhoneSeparation()
            Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                ' Print permission is read from SendReceiveMode, not from CircuitParameter like
                ' the neighbouring line settings.
                strDefaultValue = objFaxSetting.SendReceiveMode.IsReceivePrintPermissionAll()
            Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                strDefaultValue = objFaxSetting.EnableSenderInfoApportion.ToString()
            Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                ' The send circuit default is read straight from the Fax object, outside any
                ' sub-block.
                strDefaultValue = objFaxSetting.FaxSendCircuitSetting
            Case CConst.TypeAdminSetting.ctlPausetime
                strDefaultValue = objFaxSetting.CircuitParameter.Pausetime
        End Select
        objFaxSetting = Nothing
        Return strDefaultValue
    End Function
    ''' <summary>引数に合致するパネルを表示</summary>
    ''' <param name="objControl">対象コントロールオブジェクト</param>
    ''' <param name="enmType">設定タイプ</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                                   ByVal enmType As CConst.TypeAdminSetting)
        ' Only the matching child is made visible. Nothing here sets Visible to False, so a child
        ' shown by an earlier call stays visible unless other code hides it. An unmatched type
        ' changes nothing. The cast is written in every case, but it runs only once per call
        ' because only one case matches.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                GetControlType(objControl).ctlFaxID.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIdNameList
                GetControlType(objControl).ctlFaxIdNameList.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIdName
                GetControlType(objControl).ctlFaxIdName.Visible = True
            Case CConst.TypeAdminSetting.ctlTtiInfo
                GetControlType(objControl).ctlTtiInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlTTIFontHeight
                GetControlType(objControl).ctlTTIFontHeight.Visible = True
            Case CConst.TypeAdminSetting.ctlRtiInfo
                GetControlType(objControl).ctlRtiInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                GetControlType(objControl).ctlPrintReceiversName.Visible = True
            Case CConst.TypeAdminSetting.ctlDialType
                GetControlType(objControl).ctlDialType.Visible = True
            Case CConst.TypeAdminSetting.ctlReceiveType
                GetControlType(objControl).ctlReceiveType.Visible = True
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                GetControlType(objControl).ctlNumberOfReceive.Visible = True
            Case CConst.TypeAdminSetting.ctlTimeOfReceive
                GetControlType(objControl).ctlTimeOfReceive.Visible = True
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                GetControlType(objControl).ctlNumberOfRedial.Visible = True
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                GetControlType(objControl).ctlIntervalOfRedial.Visible = True
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                GetControlType(objControl).ctlAutoCircuitChange.Visible = True
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                GetControlType(objControl).ctlAnsweringDevice.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundEnable
                GetControlType(objControl).ctlSoundEnable.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundVolume
                GetControlType(objControl).ctlSoundVolume.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundVolumeSR
                GetControlType(objControl).ctlSoundVolumeSR.Visible = True
            Case CConst.TypeAdminSetting.ctlManualReceptionV34
                GetControlType(objControl).ctlManualReceptionV34.Visible = True
            Case CConst.TypeAdminSetting.ctlRingPattern
                GetControlType(objControl).ctlRingPattern.Visible = True
            Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                GetControlType(objControl).ctlExternalPhoneSeparation.Visible = True
            Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                GetControlType(objControl).ctlReceivePrintPermission.Visible = True
            Case CConst.TypeAdminSetting.ctlSenderInfoApportion
                GetControlType(objControl).ctlSenderInfoApportion.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxSendCircuitSetting
                GetControlType(objControl).ctlFaxSendCircuitSetting.Visible = True
            Case CConst.TypeAdminSetting.ctlPausetime
                GetControlType(objControl).ctlPausetime.Visible = True
        End Select
    End Sub

    ''' <summary>管理者設定画面情報を登録設定オブジェクトに反映</summary>
    ''' <param name="objControl">対象コントロール</param>
    ''' <param name="objDeviceAdminSetting">登録設定オブジェクト</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub GUIToObject(ByVal objControl As Control, _
                                            ByRef objDeviceAdminSetting As DataObjectV71.Device.CDeviceAdminSetting)
        ' The whole transfer is delegated to MfpFaxSetting.GUIToObject. Which settings are
        ' written, and how, is decided there; this method adds only the cast.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

#Region "コントロールの初期設定"
    ''' <summary>コントロールの初期設定</summary>
    ''' <param name="objControl">対象コントロール</param>
    ''' <param name="objParameterInfo">マスター情報オブジェクト</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub InitControl(ByVal objControl As Control, _
                                            ByVal objParameterInfo As CParameterInfo, _
                                            ByVal objDevice As DataObjectV71.CDevice)

        ' The children are set up in three styles. Numeric and list children get a define item
        ' from GetDefineItem, and list children also get an item list from CAdmin. On/off children
        ' get a pair of messages from objParameterInfo instead of a define item. FaxIdName and
        ' FaxSendCircuitSetting get Nothing as their define item. The FaxIdName list is built from
        ' the device's current FaxSenderInfoList, and SoundVolumeSR takes the send and receive
        ' volume defines directly. objDevice must be non-null because it is dereferenced for that
        ' list and for the market area.
        Dim objControlFaxSetting As MfpFaxSetting = GetControlType(objControl)
        'Fax ID
        objControlFaxSetting.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), CInt(PsaInputText.ControlType.CodeValueReadOnly), _
                                                    objControlFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        'FAX ID選択リスト
        objControlFaxSetting.ctlFaxIdNameList.InitControl(objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'FAX ID名称
        objControlFaxSetting.ctlFaxIdName.InitControl( _
                                 Nothing, _
                                  CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), _
                                 objControlFaxSetting.ToolTip1, _
                                 objParameterInfo, _
                                 CConst.DoDispValueOnSpread.Yes)

        'TTI情報
        objControlFaxSetting.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), CAdmin.GetTtiInfoItemList(objDevice), _
                                                     objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        'RTI情報
        objControlFaxSetting.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), CAdmin.GetRtiInfoItemList(objDevice), _
                                                    objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)


        '受信局名表示
        objControlFaxSetting.ctlPrintReceiversName.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                                                               objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)


        'DialType
        objControlFaxSetting.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), CAdmin.GetDialTypeItemList(objDevice), _
                                                         objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'ReciveType
        objControlFaxSetting.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), CAdmin.GetReceiveTypeItemList(), _
                                                        objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        '呼出音
        objControlFaxSetting.ctlRingPattern.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern), CAdmin.GetRingPatternItemList(), _
                                                        objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        '受信起動回数
        objControlFaxSetting.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), CInt(PsaInputText.ControlType.Numeric), _
                                                            objControlFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Only the time-of-receive define has its Min and Max overwritten here, on the item
        ' GetDefineItem returns. The ctlTimeOfReceive case in GetDefineItem ignores the device.
        ' Unlike the receive and redial cases there, which change only Max, this Select sets both
        ' bounds.
        Dim objValue = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive, objDevice)
        ' For example, a NorthAmerica device gets Min "0" and Max "9". An Asia device has no case
        ' here, falls to Case Else and gets 0 to 45.
        Select Case objDevice.WhatIsMyFaxMarketArea()
            ' EuropeFax1 is the only area here whose minimum is above zero apart from
            ' EuropeFaxNew. It allows 3 to 14.
            Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.EuropeFax1  '欧州FAX
                objValue.Min = "3"
                objValue.Max = "14"
            ' EuropeFaxNew has the widest European range, 4 to 29. It is still narrower than the 0
            ' to 45 fallback.
            Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.EuropeFaxNew
                objValue.Min = "4"
                objValue.Max = "29"
            ' EuropeFax2 keeps the zero minimum of the fallback but caps at 8.
            Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.EuropeFax2
                objValue.Min = "0"
                objValue.Max = "8"

            Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.NorthAmerica
                objValue.Min = "0"
                objValue.Max = "9"

            ' Every area not named above, including Asia, TruncatedEurope and Australia, gets the
            ' 0 to 45 range.
            Case Else
                objValue.Min = "0"
                objValue.Max = "45"

        End Select

        '受信受付時間
        objControlFaxSetting.ctlTimeOfReceive.InitControl(objValue, CInt(PsaInputText.ControlType.Numeric), _
                                                          objControlFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        '再ダイヤル回数
        objControlFaxSetting.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), CInt(PsaInputText.ControlType.Numeric), _
                                                           objControlFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        '再ダイヤル間隔
        objControlFaxSetting.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), CInt(PsaInputText.ControlType.Numeric), _
                                                             objControlFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        '自動回線切り替え
        objControlFaxSetting.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        '電話対応を使用
        objControlFaxSetting.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                                                            objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'サウンドモニター
        objControlFaxSetting.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                                                        objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'サウンドモニターRXボリューム
        objControlFaxSetting.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), CInt(PsaInputText.ControlType.Numeric), _
                                                        objControlFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        'サウンドモニターRXボリューム
        objControlFaxSetting.ctlSoundVolumeSR.InitControl(
            DenebRENNEVOPh10Plugin.Define.Validater.DefDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.SendVolume,
            DenebRENNEVOPh10Plugin.Define.Validater.DefDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.ReceiveVolume,
            CInt(PsaInputText.ControlType.Numeric), _
            objControlFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        'V.34自動受信
        objControlFaxSetting.ctlManualReceptionV34.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, _
                                                               objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        '外部電話別置接続
        objControlFaxSetting.ctlExternalPhoneSeparation.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                                                                    objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        '受信許可プリント
        objControlFaxSetting.ctlReceivePrintPermission.InitControl(objParameterInfo.Permission, objParameterInfo.Disapproval, _
                                                                  objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'TTI文字高さ
        objControlFaxSetting.ctlTTIFontHeight.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTTIFontHeight), CAdmin.GetTTIFontHeightTypeItemList(), _
                                                        objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        '送信局名部分送信
        objControlFaxSetting.ctlSenderInfoApportion.InitControl(objParameterInfo.DoUseMessage, objParameterInfo.DoNotUseMessage, _
                                                                objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        'FAX送信経路
        objControlFaxSetting.ctlFaxSendCircuitSetting.InitControl(Nothing, CAdmin.GetFaxSendCircuitItemList(), objControlFaxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        'ポーズ時間
        objControlFaxSetting.ctlPausetime.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlPausetime, objDevice), CInt(PsaInputText.ControlType.Numeric), _
                                                        objControlFaxSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' Clearing the local reference does not affect the initialised children, which remain
        ' owned by the panel.
        objControlFaxSetting = Nothing
    End Sub
#End Region 'コントロールの初期設定

#Region "getDefineItem"
    ''' <summary>引数に合致するデファイン項目を取得</summary>
    ''' <param name="enmType">設定タイプ</param>
    ''' <param name="objDevice">デバイスオブジェクト</param>
    ''' <returns>デファイン項目</returns>
    ''' <remarks></remarks>
    Private Overloads Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                                                    Optional ByVal objDevice As DataObjectV71.CDevice = Nothing) _
                                                    As Define.Objects.Defines.Parameter.CDefineItem

        ' Define items are taken from DefDevicePermanentSetting_Fax. Only the NumberOfReceive and
        ' NumberOfRedial cases read objDevice. The Pausetime and TimeOfReceive cases receive a
        ' device from InitControl but do not use it. FaxIdName, SoundVolumeSR, SenderInfoApportion
        ' and FaxSendCircuitSetting have no case and return Nothing. In InitControl those children
        ' get Nothing, messages or the volume defines instead.
        Dim objDefine = DenebRENNEVOPh10Plugin.Define.Validater.DefDevicePermanentSetting_Fax
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                Return objDefine.FaxID.ID

            Case CConst.TypeAdminSetting.ctlFaxIdNameList
                ' The list control gets the define of the Name field inside FaxSenderInfo, not a
                ' define for the list as a whole.
                Return objDefine.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name

            Case CConst.TypeAdminSetting.ctlTtiInfo
                Return objDefine.Information.Tti

            Case CConst.TypeAdminSetting.ctlRtiInfo
                Return objDefine.Information.Rti

            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                ' PrintReceiversName has a define here, but InitControl sets up its control with
                ' on/off messages and never asks for this item.
                Return objDefine.Information.PrintReceiversName

            Case CConst.TypeAdminSetting.ctlDialType
                Return objDefine.CircuitParameter.DialType

            Case CConst.TypeAdminSetting.ctlReceiveType
                Return objDefine.CircuitParameter.ReceiveType

            Case CConst.TypeAdminSetting.ctlRingPattern
                Return objDefine.CircuitParameter.RingPattern

            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                ' With objDevice Nothing, the Select is skipped and the item is returned with
                ' whatever Max it already holds. InitControl always passes the device for this
                ' type.
                If (objDevice IsNot Nothing) Then
                    ' Asia and TruncatedEurope lower Max here, to 2 and 3; every other area gets
                    ' the default Max of 15. Min is never changed. An area that needs its own
                    ' receive-count limit must get a case here.
                    Select Case objDevice.WhatIsMyFaxMarketArea()

                        Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.Asia  ' アジアFAX
                            objDefine.CircuitParameter.NumberOfReceive.Max = "2"
                        Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.TruncatedEurope   ' 普及版欧州Fax
                            objDefine.CircuitParameter.NumberOfReceive.Max = "3"
                        Case Else
                            objDefine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15

                    End Select
                End If
                ' Max has already been written into this define item before it is returned.
                ' InitControl hands this same item to the numeric control.
                Return objDefine.CircuitParameter.NumberOfReceive

            ' No device-based change happens here. InitControl sets this item's Min and Max by
            ' market area after receiving it.
            Case CConst.TypeAdminSetting.ctlTimeOfReceive
                Return objDefine.CircuitParameter.TimeOfReceive

            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                ' As with the receive count, a Nothing device leaves Max as it already is on the
                ' item.
                If (objDevice IsNot Nothing) Then
                    ' EuropeFax1, Asia and TruncatedEurope allow at most 2 redials. Australia,
                    ' RussiaMiddleEast, Singapour and MacroInternational allow at most 1. Areas
                    ' not listed get the default Max of 7, and Min is left as it is.
                    Select Case objDevice.WhatIsMyFaxMarketArea()

                        ' For example, a TruncatedEurope device gets a redial Max of "2" from this
                        ' case. The same device gets a receive-count Max of "3" above, so the two
                        ' limits differ for one area.
                        Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.EuropeFax1, _
                             DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.Asia, _
                             DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.TruncatedEurope
                            objDefine.CircuitParameter.NumberOfReDial.Max = "2"

                        ' Singapour is spelled as the enum member is named, and it is matched
                        ' along with Australia and RussiaMiddleEast.
                        Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.Australia, _
                             DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.RussiaMiddleEast, _
                             DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.Singapour

                            objDefine.CircuitParameter.NumberOfReDial.Max = "1"

                        ' MacroInternational has its own case but writes the same Max of "1" as
                        ' the case just above.
                        Case DataObjectV71.Device.Common.CEnumDefine.FaxMarketAreaType.MacroInternational
                            objDefine.CircuitParameter.NumberOfReDial.Max = "1"
                        Case Else
                            objDefine.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7

                    End Select
                End If
                Return objDefine.CircuitParameter.NumberOfReDial

            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                ' The redial interval keeps the define's own range for every area. InitControl
                ' calls this case without a device.
                Return objDefine.CircuitParameter.IntervalOfReDial

            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                Return objDefine.CircuitParameter.AutoCircuitChange

            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                ' AnsweringDevice, SoundEnable, ManualReceptionV34 and ExternalPhoneSeparation
                ' return define items here, but InitControl sets up those controls with message
                ' pairs instead.
                Return objDefine.CircuitParameter.AnsweringDevice

            Case CConst.TypeAdminSetting.ctlSoundEnable
                Return objDefine.CircuitParameter.CircuitMonitorSound.Enable

            Case CConst.TypeAdminSetting.ctlSoundVolume
                Return objDefine.CircuitParameter.CircuitMonitorSound.Volume

            Case CConst.TypeAdminSetting.ctlManualReceptionV34
                Return objDefine.CircuitParameter.ManualReceptionV34

            Case CConst.TypeAdminSetting.ctlExternalPhoneSeparation
                Return objDefine.CircuitParameter.ExternalPhoneSeparation

            Case CConst.TypeAdminSetting.ctlReceivePrintPermission
                ' The print permission define sits under SendReceiveMode, matching where
                ' GetDefaultData reads its value.
                Return objDefine.SendReceiveMode.ReceivePrintPermission

            Case CConst.TypeAdminSetting.ctlTTIFontHeight
                Return objDefine.Information.FontHeight

            ' The device passed for Pausetime is not read. The item's limits stay as the define
            ' object holds them.
            Case CConst.TypeAdminSetting.ctlPausetime
                Return objDefine.CircuitParameter.Pausetime

            ' Unmatched types return Nothing. The local is cleared first, which changes nothing
            ' for the shared define source.
            Case Else
                objDefine = Nothing
                Return Nothing

        End Select

    End Function
#End Region 'getDefineItem

#End Region 'publicmethod

End Class
End Namespace
