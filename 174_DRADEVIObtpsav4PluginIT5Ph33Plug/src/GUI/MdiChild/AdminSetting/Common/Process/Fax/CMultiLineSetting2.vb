' Connects a MfpMultiLineSetting2 panel to the device's multi-line fax settings for the second
' line. The connection runs through shared helpers that each take the panel as a plain Control
' plus a TypeAdminSetting selector. Each helper first casts the control with GetControlType. A
' Select Case on the selector then picks one of the same eight child controls: line setting, fax
' ID name, dial type, number of receives, time of receive, monitor sound, line fax ID and ring
' pattern. InitControl loads each child with its definition, item list and tooltip;
' GetDisplayData, GetDisplayValue and GetDefaultData read stored values, shown text and device
' defaults, VisibleTargetPanel reveals one child, and GUIToObject hands edits back to the panel
' for writing into the settings object. Definitions come from GetDefineItem, which adjusts some
' numeric limits by the device's fax market area.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
	''' <summary>
	''' Multi Lines Setting(該当メニューは特定モデルのみ)
	''' </summary>
	''' <remarks></remarks>
	Public Class CMultiLineSetting2

#Region " constant method "

		''' <summary>
		''' 受信回数初期化用定数
		''' </summary>
		''' <remarks></remarks>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

#End Region

#Region "Control Common Method"

		''' <summary>
		''' デフォルト値を取得するためControlタイプに変換する
		''' </summary>
		''' <param name="objControl"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function GetControlType(ByVal objControl As Control) As MfpMultiLineSetting2

			' CType throws an InvalidCastException when the control is not a MfpMultiLineSetting2,
			' so passing the wrong panel to any public helper fails here before any child is
			' touched.
			Dim objMfp As MfpMultiLineSetting2 = CType(objControl, MfpMultiLineSetting2)

			Return objMfp

		End Function

		''' <summary>
		''' Control値変換処理（AdminDetailsで表示されるデータをCSV出力する際に使用する）
		''' </summary>
		''' <param name="objControl">対象のコントロール</param>
		''' <param name="enmType">対象のAdminSettingタイプ</param>
		''' <remarks></remarks>
		Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

			' Stays empty when the selector is none of the eight handled types, so callers get an
			' empty string rather than Nothing.
			Dim strValue As String = ""
			Dim objMfp As MfpMultiLineSetting2 = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine2Setting 'Line2 Setting
					' GetValue is used throughout this method, whereas GetDisplayValue below reads
					' the same children through GetText.
					strValue = objMfp.ctlLine2Setting.GetValue
				Case CConst.TypeAdminSetting.ctlFaxIdName2 'FaxID Name
					strValue = objMfp.ctlFaxIdName2.GetValue
				Case CConst.TypeAdminSetting.ctlDialType2nd 'Dial Type
					strValue = objMfp.ctlDialType2nd.GetValue
				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd 'The number of receives
					strValue = objMfp.ctlNumberOfReceive2nd.GetValue
				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd 'TimeOfReceive
					strValue = objMfp.ctlTimeOfReceive2nd.GetValue
				Case CConst.TypeAdminSetting.ctlSoundEnable2nd 'Sound Enable  
					' Lowercased, as GetDefaultData also lowercases the Enable value, so the
					' current and default monitor-sound values for this item come out in the same
					' case.
					strValue = objMfp.ctlSoundEnable2nd.GetValue.ToLower
				Case CConst.TypeAdminSetting.ctlFaxIDMulti2 'FAXID(Line2)
					strValue = objMfp.ctlFaxIDMulti2.GetValue
				Case CConst.TypeAdminSetting.ctlRingPattern2nd	'Ring Pattern
					strValue = objMfp.ctlRingPattern2nd.GetValue
			End Select

			' Clears only the local reference; the child controls and the panel are not disposed.
			objMfp = Nothing

			Return strValue
		End Function

		''' <summary>
		''' Control値変換処理（AdminDetailsで表示されるデータをCSV出力する際に使用する）
		''' </summary>
		''' <param name="objControl">対象のコントロール</param>
		''' <param name="enmType">対象のAdminSettingタイプ</param>
		''' <remarks></remarks>
		Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

			' Same selector-to-child mapping as GetDisplayData, but each child is read with
			' GetText, and the monitor-sound text is not lowercased.
			Dim strValue As String = ""
			Dim objMfp As MfpMultiLineSetting2 = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine2Setting 'Line2 Setting
					strValue = objMfp.ctlLine2Setting.GetText
				Case CConst.TypeAdminSetting.ctlFaxIdName2 'FaxID Name
					strValue = objMfp.ctlFaxIdName2.GetText
				Case CConst.TypeAdminSetting.ctlDialType2nd 'Dial Type
					strValue = objMfp.ctlDialType2nd.GetText
				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd 'The number of receives
					strValue = objMfp.ctlNumberOfReceive2nd.GetText
				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd 'TimeOfReceive
					strValue = objMfp.ctlTimeOfReceive2nd.GetText
				Case CConst.TypeAdminSetting.ctlSoundEnable2nd 'Sound Enable  
					strValue = objMfp.ctlSoundEnable2nd.GetText
				Case CConst.TypeAdminSetting.ctlFaxIDMulti2 'FAXID(Line2)
					strValue = objMfp.ctlFaxIDMulti2.GetText
				Case CConst.TypeAdminSetting.ctlRingPattern2nd	'Ring Pattern
					strValue = objMfp.ctlRingPattern2nd.GetText
			End Select

			objMfp = Nothing

			Return strValue
		End Function

		''' <summary>
		''' 指定した Controlを返す
		''' </summary>
		''' <param name="objControl">対象のFaxTabPageコントロール</param>
		''' <param name="enmType">対象の設定値</param>
		''' <returns>Control</returns>
		''' <remarks></remarks>
		Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
			' Returns the child control itself so the caller can act on it directly; an unhandled
			' selector yields Nothing, which the caller has to allow for.
			Dim objMfp As MfpMultiLineSetting2 = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine2Setting 'Line2 Setting
					Return objMfp.ctlLine2Setting
				Case CConst.TypeAdminSetting.ctlFaxIdName2 'FaxID Name 
					Return objMfp.ctlFaxIdName2
				Case CConst.TypeAdminSetting.ctlDialType2nd 'Dial Type 
					Return objMfp.ctlDialType2nd
				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd 'The number of receives 
					Return objMfp.ctlNumberOfReceive2nd
				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd 'TimeOfReceive 
					Return objMfp.ctlTimeOfReceive2nd
				Case CConst.TypeAdminSetting.ctlSoundEnable2nd 'Sound Enable 
					Return objMfp.ctlSoundEnable2nd
				Case CConst.TypeAdminSetting.ctlFaxIDMulti2 'FAXID(Line2)											
					Return objMfp.ctlFaxIDMulti2
				Case CConst.TypeAdminSetting.ctlRingPattern2nd
					Return objMfp.ctlRingPattern2nd
				Case Else
					objMfp = Nothing
					Return Nothing
			End Select

		End Function

		''' <summary>
		''' デフォルト値を取得する
		''' </summary>
		''' <param name="objOriginalDeviceAdminSetting">デバイス上の設定値(変更管理用)</param>
		''' <param name="enmType">対象の設定箇所</param>
		''' <param name="objControl">対象のControl</param>
		''' <returns>変更先の値</returns>
		''' <remarks></remarks>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
			' Stays empty for a selector none of the cases handle.
			Dim strData As String = ""

			Dim objCurrentMultiLinesSetting As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting

			' Defaults are read from the device-side settings passed in, not from the panel,
			' except for the fax ID name below.
			objCurrentMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

			With objCurrentMultiLinesSetting
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlLine2Setting 'Line2 Setting
						strData = .LineSetting.Line2Setting
						Exit Select
					Case CConst.TypeAdminSetting.ctlFaxIdName2 'FaxID Name
						' The fax ID name is the only item whose default goes through the panel:
						' the cast child's GetDefaultValue turns the FaxSender.Default2 value into
						' the string returned, so objControl must be a MfpMultiLineSetting2 for
						' this case.
						With GetControlType(objControl).ctlFaxIdName2
							strData = .GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2)
						End With
						Exit Select
					Case CConst.TypeAdminSetting.ctlDialType2nd 'Dial Type
						strData = .CircuitParameter.DialType
						Exit Select
					Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd 'The number of receives
						strData = .CircuitParameter.NumberOfReceive
						Exit Select
					Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd 'TimeOfReceive
						strData = .CircuitParameter.TimeOfReceive
						Exit Select
					Case CConst.TypeAdminSetting.ctlSoundEnable2nd 'Sound Enable 
						' Lowercased to match the lowercase form GetDisplayData returns for the
						' same item.
						strData = .CircuitParameter.CircuitMonitorSound.Enable.ToLower
						Exit Select
					Case CConst.TypeAdminSetting.ctlFaxIDMulti2 'FAXID(Line2)										
						strData = .MultiLinesFaxID
						Exit Select
					Case CConst.TypeAdminSetting.ctlRingPattern2nd
						strData = .CircuitParameter.RingPattern
						Exit Select
				End Select
			End With

			' Releases only the local reference to the settings branch; the device settings object
			' is unchanged.
			objCurrentMultiLinesSetting = Nothing

			Return strData
		End Function

		''' <summary>
		''' コントロールを表示する
		''' </summary>
		''' <param name="objControl">対象のFaxTabPageコントロール</param>
		''' <param name="enmType">対象の設定値</param>
		''' <remarks></remarks>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
			' Only ever sets Visible to True for the selected child; this helper never hides any
			' child.
			Dim objMfp As MfpMultiLineSetting2 = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine2Setting 'Line2 Setting 
					objMfp.ctlLine2Setting.Visible = True
				Case CConst.TypeAdminSetting.ctlFaxIdName2 'FaxID Name 
					objMfp.ctlFaxIdName2.Visible = True
				Case CConst.TypeAdminSetting.ctlDialType2nd 'Dial Type  
					objMfp.ctlDialType2nd.Visible = True
				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd 'The number of receives 
					objMfp.ctlNumberOfReceive2nd.Visible = True
				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd 'TimeOfReceive 
					objMfp.ctlTimeOfReceive2nd.Visible = True
				Case CConst.TypeAdminSetting.ctlSoundEnable2nd 'Sound Enable 
					objMfp.ctlSoundEnable2nd.Visible = True
				Case CConst.TypeAdminSetting.ctlFaxIDMulti2 'FAXID(Line2)								
					objMfp.ctlFaxIDMulti2.Visible = True
				Case CConst.TypeAdminSetting.ctlRingPattern2nd	'Ring Pattern
					objMfp.ctlRingPattern2nd.Visible = True
			End Select

			objMfp = Nothing
		End Sub

		''' <summary>
		''' GUI⇒オブジェクト変換処理(G→O)
		''' </summary>
		''' <param name="objControl">対象のコントロール</param>
		''' <param name="objDeviceAdminSetting">対象のオブジェクト</param>
		''' <remarks></remarks>
		Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
			' All conversion work is done by the panel's own GUIToObject; this helper only casts
			' the control and passes the settings object on as received.
			Dim objMfp As MfpMultiLineSetting2 = GetControlType(objControl)

			objMfp.GUIToObject(objDeviceAdminSetting)
		End Sub

		''' <summary>
		''' コントロール初期設定処理
		''' </summary>
		''' <param name="objControl">対象のコントロール</param>
		''' <param name="objParameterInfo">Parameter情報</param>
        ''' <param name="objDevice">Deviceオブジェクト</param>
		''' <remarks>ToolTip項目の設定に関しては、呼び出し元のcCtlAdminSetting.vbで行っている</remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV67.CDevice)

            ' Kept in its own variable because its Min and Max are overwritten by market area
            ' before the time-of-receive child is initialised.
            Dim objDefine2 As Define.Objects.Defines.Parameter.CDefineItem
            ' Every child below receives the panel's ToolTip1 and the same parameter info, and
            ' each is set to show its value on the spread.
            Dim objMfp As MfpMultiLineSetting2 = GetControlType(objControl)

            'Line2 Setting
            objMfp.ctlLine2Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine2Setting), CAdmin.GetLine2SettingItemList, objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'FaxID Name 
            objMfp.ctlFaxIdName2.InitControl(Nothing, CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'Dial Type 
            objMfp.ctlDialType2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType2nd), CAdmin.GetDialType2ndItemList(objDevice), objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'The number of receives 
            objMfp.ctlNumberOfReceive2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive2nd, objDevice), PsaInputText.ControlType.TextBoxHalfCharNumber, objMfp.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'TimeOfReceive
            objDefine2 = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive2nd, objDevice)
            ' Limits are written as strings: India 3 to 14, China 4 to 29, South Korea 0 to 8, and
            ' any other area 0 to 45. For a China device the child therefore receives a definition
            ' with Min "4" and Max "29".
            Select Case objDevice.WhatIsMyFaxMarketArea
                Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.India
                    objDefine2.Min = "3"
                    objDefine2.Max = "14"
                Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.China
                    objDefine2.Min = "4"
                    objDefine2.Max = "29"
                Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.SouthKorea
                    objDefine2.Min = "0"
                    objDefine2.Max = "8"
                Case Else
                    objDefine2.Min = "0"
                    objDefine2.Max = "45"
            End Select
            ' Initialised only after the range above is set, so the child takes the area-specific
            ' limits rather than those GetDefineItem returned.
            objMfp.ctlTimeOfReceive2nd.InitControl(objDefine2, PsaInputText.ControlType.TextBoxHalfCharNumber, objMfp.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'Sound Enable 
            objMfp.ctlSoundEnable2nd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'FAXID(Line2)
            objMfp.ctlFaxIDMulti2.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti2), PsaInputText.ControlType.TextBoxHalfCharNumberSpace, objMfp.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            'Ring Pattern
            objMfp.ctlRingPattern2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern2nd), CAdmin.GetRingPatternItemList, objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)


            ' Clears only the local reference; the initialised children keep their settings.
            objMfp = Nothing

        End Sub

        ''' <summary>
        ''' 設定仕様を返す
        ''' </summary>
        ''' <param name="enmType">対象の設定項目</param>
        ''' <returns>定数定義オブジェクト(該当がない場合 Nothing)</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2010.07.15 要件RD_504実装対応
        '''  NumberOfReceive定義をオブジェクト定義よりRDデバイス情報より取得する処理へ変更
        ''' </history>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As DataObjectV67.CDevice = Nothing) As Define.Objects.Defines.Parameter.CDefineItem

			' Definitions come from the validator's fax permanent-setting definitions. The fax ID
			' name has no case here, which matches InitControl passing Nothing as its definition.
			Dim objMultiLinesSetting As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine2Setting 'Line2 Setting 
					Return objMultiLinesSetting.LineSetting.Line2Setting
				Case CConst.TypeAdminSetting.ctlDialType2nd 'Dial Type  
					Return objMultiLinesSetting.CircuitParameter.DialType
				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd 'The number of receives 
                    ' Max is only adjusted when a device is given. InitControl passes one for this
                    ' item; without a device, the definition is returned with whatever Max it
                    ' already holds.
                    If Not (objDevice Is Nothing) Then
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.USA
                                ' USA caps the number of receives at 3 and Brazil at 2. Other
                                ' regions get the default maximum of 15.
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = "3"
                            ' A Brazil device leaves this Select with Max "2" on the returned
                            ' number-of-receives definition.
                            Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.Brazil
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = "2"
                            Case Else
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    ' The Max set above is written into the same definition object that is
                    ' returned, so the caller's child is initialised with the area limit.
                    Return objMultiLinesSetting.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd 'TimeOfReceive 
                    ' Returned without area adjustment; InitControl applies the time-of-receive
                    ' range itself after this call.
                    Return objMultiLinesSetting.CircuitParameter.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd 'Sound Enable 
                    Return objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2 'FAXID(Line2)
                    Return objMultiLinesSetting.MultiLinesFaxID
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    Return objMultiLinesSetting.CircuitParameter.RingPattern
				' Also reached for the fax ID name selector, which therefore yields Nothing.
				Case Else
					objMultiLinesSetting = Nothing
					Return Nothing
			End Select

		End Function


		''' <summary>
		''' Line2 FAX Senderが Entryされているかを調査する
		''' </summary>
		''' <param name="objDeviceAdminSetting">対象のデバイスのAdminSetting</param>
		''' <returns>Entry済み...True 未Entry...False</returns>
		''' <remarks></remarks>
		Private Function IsFax2SenderEnable(ByVal objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting) As Boolean

			' Starts False; only a sender entry whose IsEntry is set turns it True.
			Dim bolResult As Boolean
			Dim objFaxSenderInfo As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo

			'事前条件ではないが、「Line2」で「FaxID名」が未Entryの場合には、
			'リジェクト対象とするため、事前にチェックを行う
			For Each objFaxSenderInfo In objDeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
				' Any one entered sender is enough. The loop does not stop early, but no later
				' entry can reset the flag.
				If (objFaxSenderInfo.IsEntry) Then
					bolResult = True
				End If
			Next

			' The result is True only when all of these hold: an entered sender was found,
			' IsSupportFax4th is set, EnableSenderInfoApportion is set, and Line4Setting is not
			' "ReceiveOnly". Failing any one condition returns False.
			If (objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th _
				AndAlso objDeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion _
					AndAlso objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting <> "ReceiveOnly") Then
				If (bolResult) Then
					Return True
				Else
					Return False
				End If
			Else '未対応ならば、False
				Return False
			End If

		End Function

#End Region

	End Class
End Namespace
