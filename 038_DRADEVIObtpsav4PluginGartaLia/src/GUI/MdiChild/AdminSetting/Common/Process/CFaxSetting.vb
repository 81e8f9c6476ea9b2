' Maps each fax-related admin setting type to its child control on a settings panel. Callers can
' use it to read a setting's stored value or its shown text, get the control itself, make it
' visible, initialise it, copy the panel back into a device admin setting, and read the original
' value from the device data. CFaxSetting works on an MfpFaxSetting panel and CNetworkFaxSetting
' on an MfpNetworkFaxSetting panel. Each public method first casts the passed Control through its
' class's private GetControlType and then branches on CConst.TypeAdminSetting.
' CFaxSetting.InitControl gives each child control its define item (limits) from GetDefineItem,
' its item list, the panel's tooltip and the parameter info, and it narrows some limits by the
' device's fax market area. A setting type a class does not handle gives an empty string, Nothing
' or no action, and raises no error.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter


Namespace GUI.MdiChild.AdminSetting.Common.Process
	''' <summary>
	''' Stateless helper: every member is Shared and the only class-level members are the constants
	''' below, so all state lives in the panel control and the data objects passed in. Each method
	''' handles the same fifteen setting types, so a new fax setting needs a case in every method of
	''' this class.
	''' </summary>
	Public Class CFaxSetting
        ''' <summary>
        ''' Upper limits for the redial count. GetDefineItem writes one of them as a string to
        ''' NumberOfReDial.Max, chosen by market area. 7 is the fallback when a device is given but
        ''' its area is not listed.
        ''' </summary>
        Private Const DEF_NUMBEROFREDIAL_7 As String = "7"
        Private Const DEF_NUMBEROFREDIAL_2 As String = "2"
        Private Const DEF_NUMBEROFREDIAL_1 As String = "1"
        ''' <summary>
        ''' Upper limits for the receive-mode start count, written by GetDefineItem to
        ''' NumberOfReceive.Max. They are strings, like the Min and Max literals InitControl assigns
        ''' for the receive time.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

        '------------------------------------------------------------------------------
        ' 名称：GetControlType
        ' 機能：データタイプの変換
        ' 戻値：変換されたデータ
        ' 備考：
        '------------------------------------------------------------------------------
		Private Shared Function GetControlType( _
			ByVal objControl As Control _
		) As MfpFaxSetting		
			' CType raises InvalidCastException when the control is not an MfpFaxSetting, so every
			' public method of this class needs a panel of that type. A Nothing control passes the
			' cast and then fails on the first member access instead.
			Return CType( objControl, Common.Process.MfpFaxSetting )
		End Function

        '------------------------------------------------------------------------------
        ' 機能：GetDisplayData
        ' 備考：表示データ
        ' 戻り値：
        '------------------------------------------------------------------------------
        Public Shared Function GetDisplayData( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
        ) As String

            ' Starts empty, so a setting type not listed below gives an empty string rather than
            ' Nothing.
            Dim strSrc As String = ""
            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)

            ' Each case returns the child control's GetValue. GetDisplayValue below walks the same
            ' fifteen cases but calls GetText, so the two methods differ only in which of the two
            ' reads they make.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strSrc = objCtlType.ctlFaxID.GetValue

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strSrc = objCtlType.ctlFaxIdName.GetValue

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strSrc = objCtlType.ctlTtiInfo.GetValue

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strSrc = objCtlType.ctlRtiInfo.GetValue

                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strSrc = objCtlType.ctlPrintReceiversName.GetValue

                Case CConst.TypeAdminSetting.ctlDialType
                    strSrc = objCtlType.ctlDialType.GetValue

                Case CConst.TypeAdminSetting.ctlReceiveType
                    strSrc = objCtlType.ctlReceiveType.GetValue

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strSrc = objCtlType.ctlNumberOfReceive.GetValue

                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strSrc = objCtlType.ctlTimeOfReceive.GetValue

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strSrc = objCtlType.ctlNumberOfRedial.GetValue

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strSrc = objCtlType.ctlIntervalOfRedial.GetValue

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strSrc = objCtlType.ctlAutoCircuitChange.GetValue

				Case CConst.TypeAdminSetting.ctlAnsweringDevice
					strSrc = objCtlType.ctlAnsweringDevice.GetValue

				Case CConst.TypeAdminSetting.ctlSoundEnable
					strSrc = objCtlType.ctlSoundEnable.GetValue

				Case CConst.TypeAdminSetting.ctlSoundVolume
					strSrc = objCtlType.ctlSoundVolume.GetValue

            End Select

            ' Only clears the local variable; the panel and its controls are not changed.
            objCtlType = Nothing

            Return strSrc
        End Function 'GetDisplayData

        '------------------------------------------------------------------------------
        ' 機能：GetDisplayValue
        ' 備考：表示内容
        ' 戻り値：
        '------------------------------------------------------------------------------
        Public Shared Function GetDisplayValue( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
        ) As String

            Dim strSrc As String = ""
            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)

            ' Same mapping as GetDisplayData, but each case reads GetText rather than GetValue, so
            ' the result is the control's shown text. An unlisted type leaves the empty string set
            ' above.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strSrc = objCtlType.ctlFaxID.GetText

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strSrc = objCtlType.ctlFaxIdName.GetText

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strSrc = objCtlType.ctlTtiInfo.GetText

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strSrc = objCtlType.ctlRtiInfo.GetText

                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strSrc = objCtlType.ctlPrintReceiversName.GetText

                Case CConst.TypeAdminSetting.ctlDialType
                    strSrc = objCtlType.ctlDialType.GetText

                Case CConst.TypeAdminSetting.ctlReceiveType
                    strSrc = objCtlType.ctlReceiveType.GetText

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strSrc = objCtlType.ctlNumberOfReceive.GetText

                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strSrc = objCtlType.ctlTimeOfReceive.GetText

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strSrc = objCtlType.ctlNumberOfRedial.GetText

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strSrc = objCtlType.ctlIntervalOfRedial.GetText

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strSrc = objCtlType.ctlAutoCircuitChange.GetText

				Case CConst.TypeAdminSetting.ctlAnsweringDevice
					strSrc = objCtlType.ctlAnsweringDevice.GetText

				Case CConst.TypeAdminSetting.ctlSoundEnable
					strSrc = objCtlType.ctlSoundEnable.GetText

				Case CConst.TypeAdminSetting.ctlSoundVolume
					strSrc = objCtlType.ctlSoundVolume.GetText

            End Select

            ' Only clears the local reference, as in GetDisplayData.
            objCtlType = Nothing

            Return strSrc

        End Function 'GetDisplayValue

        '------------------------------------------------------------------------------
        ' 機能：GetControl
        ' 備考：コントロールの取得
        ' 戻り値：
        '------------------------------------------------------------------------------
		Public Shared Function GetControl( _
			ByVal objControl As Control, _
			ByVal enmType As CConst.TypeAdminSetting _
		) As Control

			Dim objCtlType As MfpFaxSetting = GetControlType(objControl)

			' Each case hands back the child control itself, widened to Control, so callers get
			' one type whichever setting they ask for. An unlisted type reaches the final Return
			' Nothing, so callers must check for Nothing.
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlFaxID
					Return CType(objCtlType.ctlFaxID, Control)

				Case CConst.TypeAdminSetting.ctlFaxIdName
					Return CType(objCtlType.ctlFaxIdName, Control)

				Case CConst.TypeAdminSetting.ctlTtiInfo
					Return CType(objCtlType.ctlTtiInfo, Control)

				Case CConst.TypeAdminSetting.ctlRtiInfo
					Return CType(objCtlType.ctlRtiInfo, Control)

				Case CConst.TypeAdminSetting.ctlPrintReceiversName
					Return CType(objCtlType.ctlPrintReceiversName, Control)

				Case CConst.TypeAdminSetting.ctlDialType
					Return CType(objCtlType.ctlDialType, Control)

				Case CConst.TypeAdminSetting.ctlReceiveType
					Return CType(objCtlType.ctlReceiveType, Control)

				Case CConst.TypeAdminSetting.ctlNumberOfReceive
					Return CType(objCtlType.ctlNumberOfReceive, Control)

				Case CConst.TypeAdminSetting.ctlTimeOfReceive
					Return CType(objCtlType.ctlTimeOfReceive, Control)

				Case CConst.TypeAdminSetting.ctlNumberOfRedial
					Return CType(objCtlType.ctlNumberOfRedial, Control)

				Case CConst.TypeAdminSetting.ctlIntervalOfRedial
					Return CType(objCtlType.ctlIntervalOfRedial, Control)

				Case CConst.TypeAdminSetting.ctlAutoCircuitChange
					Return CType(objCtlType.ctlAutoCircuitChange, Control)

				Case CConst.TypeAdminSetting.ctlAnsweringDevice
					Return CType(objCtlType.ctlAnsweringDevice, Control)

				Case CConst.TypeAdminSetting.ctlSoundEnable
					Return CType(objCtlType.ctlSoundEnable, Control)

				Case CConst.TypeAdminSetting.ctlSoundVolume
					Return CType(objCtlType.ctlSoundVolume, Control)

			End Select

			' Reached only when enmType matched no case, because every case above returns
			' directly.
			Return Nothing
		End Function 'GetControl

        '------------------------------------------------------------------------------
        ' 機能：GetDefaultData
        ' 備考：原始データ保持
        ' 戻り値：原始データ保持文字列
        '------------------------------------------------------------------------------
		Public Shared Function GetDefaultData( _
			ByVal objOriginalDeviceAdminSetting As DataObjectV42.Device.CDeviceAdminSetting, _
			ByVal enmType As CConst.TypeAdminSetting, _
            ByVal objControl As Control _
		) As String

			' The value returned here comes from the original device admin setting, not from the
			' panel, except for the FAX ID name and the auto circuit change cases below, which
			' also need the panel. An unlisted type returns this empty string.
			Dim strDefault As String = ""
			' The original setting and its PermanentSetting.Fax are dereferenced before the type
			' is checked, so both must be non-Nothing even for types that never read them.
			Dim objFax As DataObjectV42.Device.AdminSetting.Permanent.CPermanentFax = _
				objOriginalDeviceAdminSetting.PermanentSetting.Fax

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlFaxID
					strDefault = objFax.FaxID.ID

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    ' The one default that is read entirely from the panel: the name control's own
                    ' GetOriginalValue. For this type, objControl must be the MfpFaxSetting panel,
                    ' or the cast in GetControlType fails.
                    strDefault = GetControlType(objControl).ctlFaxIdName.GetOriginalValue

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strDefault = objFax.Information.Tti

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strDefault = objFax.Information.Rti

                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strDefault = objFax.Information.IsPrintReceiversName

                Case CConst.TypeAdminSetting.ctlDialType
                    strDefault = objFax.CircuitParameter.DialType

                Case CConst.TypeAdminSetting.ctlReceiveType
                    strDefault = objFax.CircuitParameter.ReceiveType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strDefault = objFax.CircuitParameter.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    strDefault = objFax.CircuitParameter.TimeOfReceive

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strDefault = objFax.CircuitParameter.NumberOfReDial

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strDefault = objFax.CircuitParameter.IntervalOfReDial

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    ' Auto circuit change is stored as three separate fields: the on/off flag,
                    ' whether the outer telephone sounds, and its call time. The control's
                    ' CreateValueList folds them into one string, so this case also needs
                    ' objControl to be a valid MfpFaxSetting panel.
                    Dim objFaxCirParam As CCircuitParameter = objFax.CircuitParameter
                    strDefault = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList( _
                        objFaxCirParam.IsAutoCircuitChange, _
                        objFaxCirParam.OuterTelephone.IsSound, _
                        objFaxCirParam.OuterTelephone.CallTime)
                    ' Clears only the local alias; objFax.CircuitParameter itself is untouched.
                    objFaxCirParam = Nothing

                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    ' These two cases call ToString explicitly on the stored flag before it is
                    ' returned as the string result. The other cases assign the stored member
                    ' directly.
                    strDefault = objFax.CircuitParameter.IsAnsweringDevice.ToString

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strDefault = objFax.CircuitParameter.CircuitMonitorSound.IsEnable.ToString

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strDefault = objFax.CircuitParameter.CircuitMonitorSound.Volume

            End Select

            ' Only clears the local alias to the original data; the device admin setting passed in
            ' is not changed.
            objFax = Nothing

            Return strDefault

        End Function 'GetDefaultData

        '------------------------------------------------------------------------------
        ' 機能：VisibleTargetPanel
        ' 備考：項目の表示
        ' 戻り値：
        '------------------------------------------------------------------------------

        Public Shared Sub VisibleTargetPanel( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
        )
            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)

            ' Only ever sets Visible to True for the one matching control. Nothing here hides the
            ' others, so items shown by earlier calls stay visible until a caller hides them. An
            ' unlisted type changes nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    objCtlType.ctlFaxID.Visible = True

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    objCtlType.ctlFaxIdName.Visible = True

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    objCtlType.ctlTtiInfo.Visible = True

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    objCtlType.ctlRtiInfo.Visible = True

                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    objCtlType.ctlPrintReceiversName.Visible = True

                Case CConst.TypeAdminSetting.ctlDialType
                    objCtlType.ctlDialType.Visible = True

                Case CConst.TypeAdminSetting.ctlReceiveType
                    objCtlType.ctlReceiveType.Visible = True

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    objCtlType.ctlNumberOfReceive.Visible = True

                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    objCtlType.ctlTimeOfReceive.Visible = True

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    objCtlType.ctlNumberOfRedial.Visible = True

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    objCtlType.ctlIntervalOfRedial.Visible = True

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    objCtlType.ctlAutoCircuitChange.Visible = True

                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    objCtlType.ctlAnsweringDevice.Visible = True

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    objCtlType.ctlSoundEnable.Visible = True

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    objCtlType.ctlSoundVolume.Visible = True

            End Select

            ' Only clears the local reference; the Visible change made above stays on the panel.
            objCtlType = Nothing

        End Sub

        '------------------------------------------------------------------------------
        ' 機能：GUIToObject
        ' 備考：パネルのデータを機器詳細情報にコピー
        ' 戻り値：
        '------------------------------------------------------------------------------
        Public Shared Sub GUIToObject( _
            ByVal objControl As Control, _
            ByRef objDeviceAdminSetting As DataObjectV42.Device.CDeviceAdminSetting _
        )
			' All copying logic lives in the panel's own GUIToObject. This wrapper casts the
			' control and forwards the caller's setting object to it.
			GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub 'GUIToObject

        '------------------------------------------------------------------------------
        ' 機能：InitControl
        ' 備考：各コントロールの初期化
        ' 戻り値：
        '------------------------------------------------------------------------------
		Public Shared Sub InitControl( _
			ByVal objControl As Control, _
			ByVal objParameterInfo As CParameterInfo, _
			ByVal objDevice As DataObjectV42.CDevice _
		)
            ' Initialises the fifteen child controls one after another. Each gets its define item
            ' from GetDefineItem, an item list where the control offers choices, the panel's
            ' ToolTip1 and objParameterInfo. The FAX ID name control receives no define item. The
            ' three on/off controls (print receiver's name, answering device, sound enable) get
            ' the ManageOnMessage and ManageOffMessage texts as their two labels. objDevice must
            ' be non-Nothing: it feeds the TTI, RTI and dial type item lists and is dereferenced
            ' for the market area below. Only the receive count, receive time and redial count
            ' pass it on to GetDefineItem.
            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)

            'FAX ID
            objCtlType.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), _
                CConst.ControlTypeText.FaxID, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'FAX ID名称
            objCtlType.ctlFaxIdName.InitControl( _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            'TTI情報
            objCtlType.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), _
                CAdmin.GetTtiInfoItemList(objDevice), _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            'RTI情報
            objCtlType.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), _
                CAdmin.GetRtiInfoItemList(objDevice), _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            'RTIに送信者名を印刷
            objCtlType.ctlPrintReceiversName.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            'ダイアルトーン
            objCtlType.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), _
                CAdmin.GetDialTypeItemList(objDevice), _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            '受信スタートタイプ
            objCtlType.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), _
                CAdmin.GetReceiveTypeItemList(), _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            '受信モードスタート回数
            objCtlType.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), _
                CConst.ControlTypeText.Numbers, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            '受信モードスタート時間
            Dim definitem As CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive, objDevice)

            ' The receive-mode start time range depends on the market area, and it is set here
            ' because GetDefineItem has no area handling for this type. Min and Max are both
            ' replaced as strings for every area. For example, a device in outIsrael gets 4 to 29,
            ' one in outArabicEmirate gets 0 to 8, and a device in any unlisted area gets 0 to 45.
            Select Case objDevice.WhatIsMyFaxMarketArea
                Case FaxMarketAreaType.outJapan '2
                    definitem.Min = "3"
                    definitem.Max = "14"
                Case FaxMarketAreaType.outIsrael '23
                    definitem.Min = "4"
                    definitem.Max = "29"
                Case FaxMarketAreaType.outArabicEmirate '29
                    definitem.Min = "0"
                    definitem.Max = "8"
                Case Else
                    definitem.Min = "0"
                    definitem.Max = "45"
            End Select

            ' Runs after the Select, so the define item already carries the area range when the
            ' control receives it.
            objCtlType.ctlTimeOfReceive.InitControl(definitem, CConst.ControlTypeText.Numbers, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)


            '再発信回数
            objCtlType.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), _
                CConst.ControlTypeText.Numbers, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            '再発信間隔
            objCtlType.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), _
                CConst.ControlTypeText.Numbers, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            '自動回線切替
            objCtlType.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)

            '留守番電話
            objCtlType.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)


            '音声モニター有効／無効
            objCtlType.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, _
                objCtlType.ToolTip1, _
                objParameterInfo, _
                CConst.DoDispValueOnSpread.Yes)


            '音声ボリューム
            objCtlType.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), _
                CConst.ControlTypeText.Numbers, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' Only clears the local reference; the initialised panel keeps its settings.
            objCtlType = Nothing
        End Sub    'InitControl

        ''' <summary>
        ''' Returns the define item (the limits object) for one setting type, taken from the fax
        ''' definitions in Define.Validater.DefDevicePermanentSetting_Fax. objDevice is optional and
        ''' only the receive count and redial count cases read it, lowering Max by market area. When
        ''' objDevice is Nothing, those two items come back with whatever Max they already hold.
        ''' Every other type ignores objDevice.
        ''' </summary>
        Private Shared Function GetDefineItem( _
			ByVal enmType As CConst.TypeAdminSetting, _
			Optional ByVal objDevice As DataObjectV42.CDevice = Nothing _
		) As CDefineItem

			Dim objFax As Define.Objects.DevicePermanentSetting.CFax = _
				Define.Validater.DefDevicePermanentSetting_Fax

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objFax.FaxID.ID

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objFax.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objFax.Information.Tti

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objFax.Information.Rti

                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    Return objFax.Information.PrintReceiversName

                Case CConst.TypeAdminSetting.ctlDialType
                    Return objFax.CircuitParameter.DialType

                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objFax.CircuitParameter.ReceiveType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    ' Taiwan (Max 3) and Korea (Max 2) lower the receive count limit; every
                    ' other area gets the default Max of 15.
                    If objDevice IsNot Nothing Then
                        ' The Max is written onto the define item in place before that same item
                        ' is returned. Min is never touched here.
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            Case FaxMarketAreaType.outTaiwan '30
                                objFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case FaxMarketAreaType.outKorea '7
                                objFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case Else
                                objFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    ' Returned whether or not Max was changed. With no device, the item's limits
                    ' are whatever the definition object currently holds.
                    Return objFax.CircuitParameter.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlTimeOfReceive
                    Return objFax.CircuitParameter.TimeOfReceive

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    If objDevice IsNot Nothing Then
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            ' Example: a device in outKorea takes this branch and gets
                            ' NumberOfReDial.Max = "2". Japan and Taiwan share the same limit.
                            Case FaxMarketAreaType.outJapan, _
                                 FaxMarketAreaType.outKorea, _
                                 FaxMarketAreaType.outTaiwan
                                objFax.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_2
                            ' These areas allow at most 1 redial. Areas not listed get the default
                            ' Max of 7.
                            Case FaxMarketAreaType.outChina, _
                                 FaxMarketAreaType.sales23A, _
                                 FaxMarketAreaType.sales27E, _
                                 FaxMarketAreaType.outNewZealand
                                objFax.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_1
                            Case Else
                                objFax.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7
                        End Select
                    End If
                    ' As with the receive count, the item is returned even when no device was
                    ' given and Max was left as it was.
                    Return objFax.CircuitParameter.NumberOfReDial

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objFax.CircuitParameter.IntervalOfReDial

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objFax.CircuitParameter.AutoCircuitChange

                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objFax.CircuitParameter.AnsweringDevice

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objFax.CircuitParameter.CircuitMonitorSound.Enable

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objFax.CircuitParameter.CircuitMonitorSound.Volume

            End Select

            ' Reached only when enmType matched no case, since every case returns; the function
            ' then gives Nothing.
            objFax = Nothing

            Return Nothing

        End Function

    End Class

    ''' <summary>
    ''' Counterpart of CFaxSetting for an MfpNetworkFaxSetting panel, using the same method names
    ''' but handling a single setting type, ctlNetworkFax. For every other type the methods give an
    ''' empty string, Nothing, or no action.
    ''' </summary>
    Public Class CNetworkFaxSetting
        '------------------------------------------------------------------------------
        ' 名称：GetControlType
        ' 機能：データタイプの変換
        ' 戻値：変換されたデータ
        ' 備考：
        '------------------------------------------------------------------------------
		Private Shared Function GetControlType( _
			ByVal objControl As Control _
		) As MfpNetworkFaxSetting		
			' Same cast as in CFaxSetting: a control of any other panel type raises
			' InvalidCastException, and Nothing fails at the first member access.
			Return CType( objControl, Common.Process.MfpNetworkFaxSetting )
		End Function

		'------------------------------------------------------------------------------
		' 機能：GetControl
		' 備考：コントロールの取得
		' 戻り値：
		'------------------------------------------------------------------------------
		Public Shared Function GetControl( _
			ByVal objControl As Control, _
			ByVal enmType As CConst.TypeAdminSetting _
		) As Control

			Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)

			' Only ctlNetworkFax is mapped; any other type falls through to Return Nothing.
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlNetworkFax
					Return CType(objCtlType.ctlNetworkFax, Control)

			End Select

			' Reached only when no case matched, because the single case returns directly.
			objCtlType = Nothing

			Return Nothing
		End Function 'GetControl

        '------------------------------------------------------------------------------
        ' 機能：GetDefaultData
        ' 備考：原始データ保持
        ' 戻り値：原始データ保持文字列
        '------------------------------------------------------------------------------
		Public Shared Function GetDefaultData( _
			ByVal objOriginalDeviceAdminSetting As DataObjectV42.Device.CDeviceAdminSetting, _
			ByVal enmType As CConst.TypeAdminSetting, _
            ByVal objControl As Control _
		) As String

			Dim strDefault As String = ""
			' Dereferenced before the type check, so the original setting must carry
			' PermanentSetting.NetworkFaxPermanentInf even when enmType is not ctlNetworkFax.
			Dim objNetworkFax As DataObjectV42.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf = _
				objOriginalDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlNetworkFax
					' The default is the TypeInfo of the stored network fax setting. As in
					' CFaxSetting, it is read from the original data and not from the panel.
					strDefault = objNetworkFax.NetworkFaxSetting.TypeInfo

			End Select

			objNetworkFax = Nothing

			Return strDefault

		End Function 'GetDefaultData

        '------------------------------------------------------------------------------
        ' 機能：GetDefineItem
        ' 備考：定義項目の取得
        ' 戻り値：
        '------------------------------------------------------------------------------
        Private Shared Function GetDefineItem( _
            ByVal enmType As CConst.TypeAdminSetting _
        ) As CDefineItem

            Return Nothing

        End Function

        '------------------------------------------------------------------------------
        ' 機能：GetDisplayData
        ' 備考：表示データ
        ' 戻り値：
        '------------------------------------------------------------------------------
        Public Shared Function GetDisplayData( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
        ) As String

            Dim strSrc As String = ""
            Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)

            ' Reads the control's GetValue, whereas GetDisplayValue below reads GetText. Any other
            ' type returns the empty string set above.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    strSrc = objCtlType.ctlNetworkFax.GetValue

            End Select

            objCtlType = Nothing

            Return strSrc

        End Function 'GetDisplayData

        ''' <summary>
        ''' Same single mapping as GetDisplayData, but returns the control's shown text through
        ''' GetText.
        ''' </summary>
        Public Shared Function GetDisplayValue( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
        ) As String

            Dim strSrc As String = ""
            Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    strSrc = objCtlType.ctlNetworkFax.GetText

            End Select

            objCtlType = Nothing

            Return strSrc

        End Function 'GetDisplayValue

        '------------------------------------------------------------------------------
        ' 機能：GUIToObject
        ' 備考：パネルのデータを機器詳細情報にコピー
        ' 戻り値：
        '------------------------------------------------------------------------------
        Public Shared Sub GUIToObject( _
            ByVal objControl As Control, _
            ByRef objDeviceAdminSetting As DataObjectV42.Device.CDeviceAdminSetting _
        )
			' Forwards to the panel's GUIToObject, which does the copying; this method only casts
			' the control.
			GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub 'GUIToObject

        '------------------------------------------------------------------------------
        ' 機能：InitControl
        ' 備考：各コントロールの初期化
        ' 戻り値：
        '------------------------------------------------------------------------------
        Public Shared Sub InitControl( _
            ByVal objControl As Control, _
            ByVal objParameterInfo As CParameterInfo _
        )
        End Sub    'InitControl

        '------------------------------------------------------------------------------
        ' 機能：VisibleTargetPanel
        ' 備考：項目の表示
        ' 戻り値：
        '------------------------------------------------------------------------------
        Public Shared Sub VisibleTargetPanel( _
            ByVal objControl As Control, _
            ByVal enmType As CConst.TypeAdminSetting _
        )
            Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)

            ' Makes the network fax control visible only for ctlNetworkFax. It never hides the
            ' control, and any other type leaves the panel unchanged.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    objCtlType.ctlNetworkFax.Visible = True

            End Select

            objCtlType = Nothing

        End Sub
    End Class

End Namespace
