' Connects the six soft-key controls of an MfpSoftKeySetting screen to the soft-key part of a
' device's admin setting data. Each TypeAdminSetting value ctlSoftKey1 to ctlSoftKey6 selects the
' control ctlSoftKeyN and, for defaults, SoftkeyList entry N-1, so key 3 maps to ctlSoftKey3 and
' Item(2). InitControl fills every control with a choice list built from the device's capability
' flags before the screen is used. The getters then read each control or the original settings,
' and GUIToObject hands the write-back to the screen control itself. All members are Shared and
' keep no state between calls.
Option Strict On
imports BussinessLogic = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.BussinessLogic
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process
	''' <summary>デフォルトソフトキー情報クラス</summary>
	Public Class CSoftKeySetting

		''コンストラクタ
		Public Sub New()
		End Sub

		''' <summary>
		''' CType throws InvalidCastException if the control is not an MfpSoftKeySetting, so every
		''' method that casts assumes the caller passes that screen.
		''' </summary>
		Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpSoftKeySetting
			Return CType(objControl, MfpSoftKeySetting)
		End Function


		''' <summary>
		'''  画面上の表示なし
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="enmType">タイプ名</param>
		''' <returns>表示なし</returns>
		Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
														ByVal enmType As CConst.TypeAdminSetting) As String
			' Returns the GetValue of the matching soft-key control; any enmType outside
			' ctlSoftKey1 to ctlSoftKey6 falls to Case Else and yields String.Empty.
			Dim strReturn As String = String.Empty
			With GetControlType(objControl)
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlSoftKey1
                        strReturn = .ctlSoftKey1.GetValue
					Case CConst.TypeAdminSetting.ctlSoftKey2
                        strReturn = .ctlSoftKey2.GetValue
					Case CConst.TypeAdminSetting.ctlSoftKey3
                        strReturn = .ctlSoftKey3.GetValue
					Case CConst.TypeAdminSetting.ctlSoftKey4
                        strReturn = .ctlSoftKey4.GetValue
					Case CConst.TypeAdminSetting.ctlSoftKey5
                        strReturn = .ctlSoftKey5.GetValue
					Case CConst.TypeAdminSetting.ctlSoftKey6
                        strReturn = .ctlSoftKey6.GetValue
					Case Else
				End Select
			End With
			Return strReturn
		End Function

		''' <summary>
		'''  画面上の表示なし
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="enmType">タイプ名</param>
		''' <returns>表示なし</returns>
		Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			' Same mapping as GetDisplayData, but reads GetText instead of GetValue, so the two
			' can differ for the same key; other enum values give String.Empty.
			Dim strReturn As String = String.Empty
			With GetControlType(objControl)
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlSoftKey1
                        strReturn = .ctlSoftKey1.GetText
					Case CConst.TypeAdminSetting.ctlSoftKey2
                        strReturn = .ctlSoftKey2.GetText
					Case CConst.TypeAdminSetting.ctlSoftKey3
                        strReturn = .ctlSoftKey3.GetText
					Case CConst.TypeAdminSetting.ctlSoftKey4
                        strReturn = .ctlSoftKey4.GetText
					Case CConst.TypeAdminSetting.ctlSoftKey5
                        strReturn = .ctlSoftKey5.GetText
					Case CConst.TypeAdminSetting.ctlSoftKey6
                        strReturn = .ctlSoftKey6.GetText
					Case Else
				End Select
			End With
			Return strReturn
		End Function

		''' <summary>
		'''  コントロールタイプの取得 (画面上の表示なし)
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="enmType">タイプ名</param>
		''' <returns>コントロール (取得) (画面上の表示なし)</returns>
		Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
			' Each matching case returns straight out of the With block; only an enum value
			' outside the six soft keys reaches the final Return Nothing.
			With GetControlType(objControl)
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlSoftKey1
                        Return .ctlSoftKey1
					Case CConst.TypeAdminSetting.ctlSoftKey2
                        Return .ctlSoftKey2
					Case CConst.TypeAdminSetting.ctlSoftKey3
                        Return .ctlSoftKey3
					Case CConst.TypeAdminSetting.ctlSoftKey4
                        Return .ctlSoftKey4
					Case CConst.TypeAdminSetting.ctlSoftKey5
                        Return .ctlSoftKey5
					Case CConst.TypeAdminSetting.ctlSoftKey6
                        Return .ctlSoftKey6
					Case Else
				End Select
			End With
			Return Nothing
		End Function

		''' <summary>
		'''  デフォルトデータの取得
		''' </summary>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, _
														ByVal enmType As CConst.TypeAdminSetting, _
														ByVal objControl As System.Windows.Forms.Control) As String
			' objControl is never read here; the default comes only from the original setting
			' object, whose PermanentSetting.Panel.SoftKeySetting chain must be non-null.
			Dim strReturn As String = String.Empty
            ' SoftkeyList is indexed by position, so ctlSoftKey6 reads Item(5) and the list must
            ' hold at least six entries for every key to resolve.
            With objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSoftKey1
                        ' The key's text is the default unless it equals "OpenapiAppliAndIws". In
                        ' that case the entry's ApplicationId is returned at once, so the screen
                        ' gets the specific application rather than the generic key name.
                        strReturn = .SoftkeyList.Item(0).Key.ToString
                        ' The comparison uses String.Equals, so it is case-sensitive and needs an
                        ' exact match.
                        If strReturn.Equals("OpenapiAppliAndIws") Then
                            Return .SoftkeyList.Item(0).ApplicationId
                        End If
                    Case CConst.TypeAdminSetting.ctlSoftKey2
                        strReturn = .SoftkeyList.Item(1).Key.ToString
                        If strReturn.Equals("OpenapiAppliAndIws") Then
                            Return .SoftkeyList.Item(1).ApplicationId
                        End If
                    Case CConst.TypeAdminSetting.ctlSoftKey3
                        strReturn = .SoftkeyList.Item(2).Key.ToString
                        If strReturn.Equals("OpenapiAppliAndIws") Then
                            Return .SoftkeyList.Item(2).ApplicationId
                        End If
                    Case CConst.TypeAdminSetting.ctlSoftKey4
                        strReturn = .SoftkeyList.Item(3).Key.ToString
                        If strReturn.Equals("OpenapiAppliAndIws") Then
                            Return .SoftkeyList.Item(3).ApplicationId
                        End If
                    Case CConst.TypeAdminSetting.ctlSoftKey5
                        strReturn = .SoftkeyList.Item(4).Key.ToString
                        If strReturn.Equals("OpenapiAppliAndIws") Then
                            Return .SoftkeyList.Item(4).ApplicationId
                        End If
                    Case CConst.TypeAdminSetting.ctlSoftKey6
                        strReturn = .SoftkeyList.Item(5).Key.ToString
                        If strReturn.Equals("OpenapiAppliAndIws") Then
                            Return .SoftkeyList.Item(5).ApplicationId
                        End If
                End Select
            End With

			' Reached with the key text for ordinary keys, or with String.Empty for an enmType
			' that matches no case, since this Select has no Case Else.
			Return strReturn
		End Function

		''' <summary>
		'''  コントロール表示
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="enmType">タイプ名</param>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
			' Only ever sets Visible to True; it never hides a key, and an enmType outside the six
			' soft keys changes nothing.
			With GetControlType(objControl)
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlSoftKey1
                        .ctlSoftKey1.Visible = True
					Case CConst.TypeAdminSetting.ctlSoftKey2
                        .ctlSoftKey2.Visible = True
					Case CConst.TypeAdminSetting.ctlSoftKey3
                        .ctlSoftKey3.Visible = True
					Case CConst.TypeAdminSetting.ctlSoftKey4
                        .ctlSoftKey4.Visible = True
					Case CConst.TypeAdminSetting.ctlSoftKey5
                        .ctlSoftKey5.Visible = True
					Case CConst.TypeAdminSetting.ctlSoftKey6
                        .ctlSoftKey6.Visible = True
				End Select
			End With
		End Sub


		''' <summary>
		'''  GUI情報を設定情報オブジェクトに書き込み
		''' </summary>
		''' <param name="objDeviceAdminSetting">オリジナルのデバイス管理者設定情報オブジェクト</param>
		Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
            ' Delegates the whole write-back to the screen control, passing the setting object on;
            ' this method adds no per-key logic of its own.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
		End Sub

		''' <summary>
		'''  コントロールの 初期化
		''' </summary>
		''' <param name="objControl">呼び出し元のコントロール</param>
		''' <param name="objParameterInfo">Spread内容</param>
		Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo, _
																	ByVal objDevice As DataObjectV67.CDevice)

            ' The three device flags are computed once and reused for all six controls, so every
            ' soft key is offered the same kind of choice list.
            Dim bolVoice As Boolean = IsVoice(objDevice)
            Dim bolOpenapiAppli As Boolean = IsOpenapiAppli(objDevice)
            Dim bolSlid As Boolean = IsSlid(objDevice)

            ' objDevice and its nested AdminDeviceInfo and DeviceData chains must be non-null.
            ' OpenapiAppList must have at least one entry, because Item(0).AppListName is read for
            ' every control.
            With GetControlType(objControl)
                ' GetSoftKeyItemList is called separately for each of the six controls with
                ' identical arguments, so each control receives its own list instance. Every call
                ' also passes the screen's shared ToolTip1 and asks for values to be shown on the
                ' Spread.
                .ctlSoftKey1.InitControl(Nothing, Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bolVoice, bolOpenapiAppli, _
                                                                            objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList().Item(0).AppListName, bolSlid, objDevice), _
                                                                            .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
                .ctlSoftKey2.InitControl(Nothing, Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bolVoice, bolOpenapiAppli, _
                                                                            objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList().Item(0).AppListName, bolSlid, objDevice), _
                                                                            .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
                .ctlSoftKey3.InitControl(Nothing, Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bolVoice, bolOpenapiAppli, _
                                                                            objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList().Item(0).AppListName, bolSlid, objDevice), _
                                                                            .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
                .ctlSoftKey4.InitControl(Nothing, Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bolVoice, bolOpenapiAppli, _
                                                                            objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList().Item(0).AppListName, bolSlid, objDevice), _
                                                                            .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
                .ctlSoftKey5.InitControl(Nothing, Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bolVoice, bolOpenapiAppli, _
                                                                            objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList().Item(0).AppListName, bolSlid, objDevice), _
                                                                            .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
                .ctlSoftKey6.InitControl(Nothing, Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bolVoice, bolOpenapiAppli, _
                                                                            objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList().Item(0).AppListName, bolSlid, objDevice), _
                                                                            .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            End With
        End Sub

        Private Shared Function IsVoice(ByVal objDevice As DataObjectV67.CDevice) As Boolean
            ' VB's And does not short-circuit, so both the voice-guidance bit and the voice-data
            ' flag are always evaluated; the result is True only when both are True.
            If objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance And _
            objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True as soon as the entry list holds one or more items, for example a count of 1 gives
        ''' True and 0 gives False.
        ''' </summary>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As DataObjectV67.CDevice) As Boolean
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Mirrors the IsSlidePanel support flag.
        ''' </summary>
        Private Shared Function IsSlid(ByVal objDevice As DataObjectV67.CDevice) As Boolean
            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSlidePanel Then
                Return True
            Else
                Return False
            End If
        End Function
	End Class
End Namespace
