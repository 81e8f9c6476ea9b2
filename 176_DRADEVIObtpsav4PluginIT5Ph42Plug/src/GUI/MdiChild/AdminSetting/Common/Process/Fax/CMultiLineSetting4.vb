' Reads, displays, defaults and initializes the fourth fax line's settings on an
' MfpMultiLineSetting4 screen, keyed by a CConst.TypeAdminSetting item value. Every public method
' first casts the passed Control through GetControlType, so callers must pass that screen type.
' GetDisplayData and GetDisplayValue read the live control, GetDefaultData reads the original
' device admin setting instead, and GUIToObject leaves writing back to the screen itself.
' InitControl prepares each control with an option list or a validation definition from
' GetDefineItem. For the ring count and the answer time, the Min/Max bounds are adjusted by the
' device's fax market area.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
    Public Class CMultiLineSetting4
#Region "定数宣言 "

        ''' <summary>
        ''' Ring-count maximums that GetDefineItem writes into the definition's Max, chosen by
        ''' market area: 3 for Korea, 2 for Scandinavia, 15 for the rest.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

#End Region

#Region "ファンクション "

        '-----------------------------------------------------------------
        'タイトル  ：GetControlType
        '機能      ：コントロールを設定画面の型に変換する
        '返り値    ：変換後のコントロール
        '引数      ：objControl：GUIのコントロール情報
        'その他    ：なし
        '-----------------------------------------------------------------
        Private Shared Function GetControlType( _
        ByVal objControl As System.Windows.Forms.Control) _
        As MdiChild.AdminSetting.Fax.MfpMultiLineSetting4
            ' CType throws InvalidCastException when the control is not an MfpMultiLineSetting4. A
            ' Nothing control passes through as Nothing, so the caller then fails on its first
            ' member access.
            Return CType(objControl, MdiChild.AdminSetting.Fax.MfpMultiLineSetting4)
        End Function

        '-----------------------------------------------------------------
        'タイトル  ：GetDisplayData
        '機能      ：設定項目に対応するコントロールの値を返す
        '返り値    ：コントロールの値
        '引数      ：objControl：GUIのコントロール情報
        '          ：enmType：設定項目名
        'その他    ：なし
        '-----------------------------------------------------------------
        Public Shared Function GetDisplayData( _
            ByVal objControl As System.Windows.Forms.Control, _
            ByVal enmType As CConst.TypeAdminSetting) As String

            ' Item types that this screen does not handle fall through the Select and return this
            ' empty string rather than raising an error.
            Dim strRet As String = ""
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    strRet = objCtlType.ctlLine4Setting.GetValue
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    strRet = objCtlType.ctlFaxIdName4.GetValue
                Case CConst.TypeAdminSetting.ctlDialType4th
                    strRet = objCtlType.ctlDialType4th.GetValue
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    strRet = objCtlType.ctlRingPattern4th.GetValue
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    strRet = objCtlType.ctlNumberOfReceive4th.GetValue
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    strRet = objCtlType.ctlTimeOfReceive4th.GetValue
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    ' Only the monitor-sound value is lowercased. GetDefaultData builds the same
                    ' item from Boolean.ToString lowercased ("true"/"false"), so both sides end up
                    ' in the same case and can be compared as strings.
                    strRet = objCtlType.ctlSoundEnable4th.GetValue.ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    strRet = objCtlType.ctlFaxIDMulti4.GetValue
            End Select
            objCtlType = Nothing
            Return strRet
        End Function

        '-----------------------------------------------------------------
        'タイトル  ：GetDisplayValue
        '機能      ：画面表示値をテキスト値へ取得
        '返り値    ：表示テキスト
        '引数      ：objControl：GUIのコントロール情報
        '          ：enmType：設定項目名
        'その他    ：なし
        '-----------------------------------------------------------------
        Public Shared Function GetDisplayValue( _
            ByVal objControl As System.Windows.Forms.Control, _
            ByVal enmType As CConst.TypeAdminSetting) As String

            ' Uses GetText, the on-screen text, where GetDisplayData uses GetValue. The sound item
            ' is not lowercased here, and types not listed return an empty string.
            Dim strRet As String = ""
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    strRet = objCtlType.ctlLine4Setting.GetText
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    strRet = objCtlType.ctlFaxIdName4.GetText
                Case CConst.TypeAdminSetting.ctlDialType4th
                    strRet = objCtlType.ctlDialType4th.GetText
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    strRet = objCtlType.ctlRingPattern4th.GetText
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    strRet = objCtlType.ctlNumberOfReceive4th.GetText
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    strRet = objCtlType.ctlTimeOfReceive4th.GetText
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    strRet = objCtlType.ctlSoundEnable4th.GetText
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    strRet = objCtlType.ctlFaxIDMulti4.GetText
            End Select
            objCtlType = Nothing
            Return strRet
        End Function

        '-----------------------------------------------------------------
        'タイトル  ：GetControl
        '機能      ：設定項目に対応するコントロールを返す
        '返り値    ：コントロール（該当なしはNothing）
        '引数      ：objControl：GUIのコントロール情報
        '          : enmType : 設定項目名
        'その他    ：なし
        '-----------------------------------------------------------------
        Public Shared Function GetControl( _
        ByVal objControl As System.Windows.Forms.Control, _
        ByVal enmType As CConst.TypeAdminSetting) _
        As System.Windows.Forms.Control
            ' Gives the caller the control itself, for example to focus or inspect it, rather than
            ' its value.
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    Return objCtlType.ctlLine4Setting
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    Return objCtlType.ctlFaxIdName4
                Case CConst.TypeAdminSetting.ctlDialType4th
                    Return objCtlType.ctlDialType4th
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    Return objCtlType.ctlRingPattern4th
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    Return objCtlType.ctlNumberOfReceive4th
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    Return objCtlType.ctlTimeOfReceive4th
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    Return objCtlType.ctlSoundEnable4th
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    Return objCtlType.ctlFaxIDMulti4
                ' Any item type not on this screen yields Nothing, so callers must check the
                ' result before using it.
                Case Else
                    objCtlType = Nothing
                    Return Nothing
            End Select
        End Function

        '-----------------------------------------------------------------
        'タイトル  ：GetDefaultData
        '機能      ：対応するデフォルト値を取得する
        '返り値    ：デフォルト値
        '引数      ：objOriginalDeviceAdminSetting：元の管理者設定
        '          ：enmType：設定項目名
        '          ：objControl：GUIのコントロール情報
        'その他    ：なし
        '-----------------------------------------------------------------
        Public Shared Function GetDefaultData( _
            ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
            ByVal enmType As CConst.TypeAdminSetting, _
            ByVal objControl As System.Windows.Forms.Control) As String

            Dim strRet As String = ""
            ' Defaults are taken from the original admin setting passed in, not from the controls,
            ' so they reflect the device's values before any edit on screen.
            Dim objMultiLinesSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
            objMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    ' The line-4 setting default is read directly from LineSetting.Line4Setting,
                    ' with no conversion.
                    strRet = objMultiLinesSetting.LineSetting.Line4Setting
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    ' This is the one default that needs the control: the control's
                    ' GetDefaultValue turns the sender's Default4 entry into the control's value
                    ' form.
                    strRet = GetControlType(objControl).ctlFaxIdName4.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4)
                Case CConst.TypeAdminSetting.ctlDialType4th
                    ' The dial type, ring pattern, receive count and answer time come straight
                    ' from CircuitParameter4, the line-4 parameter block.
                    strRet = objMultiLinesSetting.CircuitParameter4.DialType
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    strRet = objMultiLinesSetting.CircuitParameter4.RingPattern
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    strRet = objMultiLinesSetting.CircuitParameter4.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    strRet = objMultiLinesSetting.CircuitParameter4.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    ' The Boolean flag becomes "True" or "False", then is lowercased to "true" or
                    ' "false" to match the lowercased GetDisplayData value.
                    strRet = objMultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff.ToString.ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    strRet = objMultiLinesSetting.MultiLinesFaxID4
            End Select

            objMultiLinesSetting = Nothing
            Return strRet
        End Function

        '-----------------------------------------------------------------
        'タイトル  ：VisibleTargetPanel
        '機能      ：コントロールの表示
        '返り値    ：なし
        '引数      ：objControl：Groupコントロール
        '          : enmType：設定項目名
        'その他    ：なし
        '-----------------------------------------------------------------
        Public Shared Sub VisibleTargetPanel( _
            ByVal objControl As System.Windows.Forms.Control, _
            ByVal enmType As CConst.TypeAdminSetting)

            ' Only sets the one matching control visible. It never hides the others, and an
            ' unknown item type changes nothing.
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine4Setting
                    objCtlType.ctlLine4Setting.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName4
                    objCtlType.ctlFaxIdName4.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType4th
                    objCtlType.ctlDialType4th.Visible = True
                Case CConst.TypeAdminSetting.ctlRingPattern4th
                    objCtlType.ctlRingPattern4th.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    objCtlType.ctlNumberOfReceive4th.Visible = True
                Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    objCtlType.ctlTimeOfReceive4th.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable4th
                    objCtlType.ctlSoundEnable4th.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                    objCtlType.ctlFaxIDMulti4.Visible = True

            End Select

            objCtlType = Nothing
        End Sub

        '-----------------------------------------------------------------
        'タイトル  ：GUIToObject
        '機能      ：画面値をオブジェクトへセットする
        '返り値    ：なし
        '引数      ：objControl：Groupコントロール
        '          : objDeviceAdminSetting：取得先オブジェクト
        'その他    ：なし
        '-----------------------------------------------------------------
        Public Shared Sub GUIToObject( _
            ByVal objControl As System.Windows.Forms.Control, _
            ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            ' Copying screen values into the setting is left entirely to the screen's own
            ' GUIToObject. The setting is passed ByRef, so that method may replace the object as
            ' well as change it.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        '-----------------------------------------------------------------
        'タイトル  ：InitControl
        '機能      ：コントロールの初期化
        '返り値    ：なし
        '引数      ：objControl：コントロールオブジェクト
        '          ：objParameterInfo：パラメータ情報
        '          ：objDevice：デバイス情報
        'その他    ：なし
        '-----------------------------------------------------------------
        Public Shared Sub InitControl( _
            ByVal objControl As System.Windows.Forms.Control, _
            ByVal objParameterInfo As CParameterInfo, _
            ByVal objDevice As DataObjectV613.CDevice)

            ' Each control receives the shared ToolTip1 and objParameterInfo. The line setting,
            ' dial type and ring pattern get both a definition item and an option list; the line
            ' setting uses the line-2 setting list, and the dial type list is built for this
            ' device.
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpMultiLineSetting4 = GetControlType(objControl)

            '4回線目設定選択
            objCtlType.ctlLine4Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine4Setting), Utility.CAdmin.GetLine2SettingItemList, objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The fax ID name control gets no definition item. Its choices are built from the
            ' FaxSenderInfoList in objDevice's current admin setting.
            objCtlType.ctlFaxIdName4.InitControl(Nothing, Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)


            '4回線目ダイヤル種別
            objCtlType.ctlDialType4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType4th), Utility.CAdmin.GetDialType2ndItemList(objDevice), objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '4回線目着信パターン選択
            objCtlType.ctlRingPattern4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern4th), Utility.CAdmin.GetRingPatternItemList, objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '4回線目呼出回数
            objCtlType.ctlNumberOfReceive4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive4th, objDevice), UserComponent.PsaInputText.ControlType.NumericText, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            '4回線目応答時間
            Dim objItem As Define.Objects.Defines.Parameter.CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive4th, objDevice)
            ' The answer-time bounds replace whatever the definition item held, chosen by market
            ' area. For example, a Swiss device gets Min "3" and Max "14", a Saudi one "4" to
            ' "29", Thailand "0" to "8", and any other area "0" to "45".
            Select Case objDevice.WhatIsMyFaxMarketArea
                Case CConst.FAX_SWISS
                    objItem.Min = "3"
                    objItem.Max = "14"
                Case CConst.FAX_SAUDI
                    objItem.Min = "4"
                    objItem.Max = "29"
                Case CConst.FAX_THAILAND
                    objItem.Min = "0"
                    objItem.Max = "8"
                Case Else
                    objItem.Min = "0"
                    objItem.Max = "45"
            End Select
            ' The answer-time control is initialized with objItem after its bounds have been set.
            ' The ring-count control above passes objDevice to GetDefineItem so that its
            ' market-area Max applies. The sound control that follows takes the function-setting
            ' messages rather than a definition item, and the fax ID control uses the limited
            ' alphanumeric text type.
            objCtlType.ctlTimeOfReceive4th.InitControl(objItem, UserComponent.PsaInputText.ControlType.NumericText, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            '4回線目回線モニタ音の設定
            objCtlType.ctlSoundEnable4th.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'FaxID
            objCtlType.ctlFaxIDMulti4.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti4), UserComponent.PsaInputText.ControlType.AlphaNumberTextLimited, objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)


            objCtlType = Nothing
        End Sub

        '-----------------------------------------------------------------
        'タイトル  ：GetDefineItem
        '機能      ：定義項目を戻す
        '返り値    ：定義項目
        '引数      ：enmType：対象の設定項目
        '          ：objDevice：DataObjectV613.CDevice
        'その他    ：なし
        '-----------------------------------------------------------------
        Private Shared Function GetDefineItem( _
            ByVal enmType As CConst.TypeAdminSetting, _
            Optional ByVal objDevice As DataObjectV613.CDevice = Nothing) _
            As Define.Objects.Defines.Parameter.CDefineItem

            Dim objMultiLinesSetting As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting
            Select Case enmType
                '4回線目設定
                Case Is = CConst.TypeAdminSetting.ctlLine4Setting
                    Return objMultiLinesSetting.LineSetting.Line2Setting
                    '4回線目ダイアル種別
                Case Is = CConst.TypeAdminSetting.ctlDialType4th
                    Return objMultiLinesSetting.CircuitParameter.DialType
                    '4回線目着信パターン
                Case Is = CConst.TypeAdminSetting.ctlRingPattern4th
                    Return objMultiLinesSetting.CircuitParameter.RingPattern
                    '4回線目呼出回数設定
                Case Is = CConst.TypeAdminSetting.ctlNumberOfReceive4th
                    ' The device is optional. Without it Max stays as the definition supplies it;
                    ' market areas other than Korea and Scandinavia get 15.
                    If objDevice IsNot Nothing Then
                        ' Max is written onto the definition object before it is returned. For
                        ' example, a Korean device makes NumberOfReceive.Max "3", so the
                        ' ring-count control is limited to 3.
                        Select Case objDevice.WhatIsMyFaxMarketArea()
                            Case Utility.CConst.FAX_KOREA
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case Utility.CConst.FAX_SCANDINAVIA
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case Else
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    Return objMultiLinesSetting.CircuitParameter.NumberOfReceive
                    '4回線目応答時間
                Case Is = CConst.TypeAdminSetting.ctlTimeOfReceive4th
                    ' Returned unchanged here; InitControl then overwrites its Min and Max by
                    ' market area.
                    Return objMultiLinesSetting.CircuitParameter.TimeOfReceive
                    '4回線目回線モニタ音の設定
                Case Is = CConst.TypeAdminSetting.ctlSoundEnable4th
                    Return objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable
                    '4回線FaxID
                Case Is = CConst.TypeAdminSetting.ctlFaxIDMulti4
                    Return objMultiLinesSetting.MultiLinesFaxID
                ' Item types with no definition here return Nothing, including ctlFaxIdName4,
                ' which InitControl initializes with Nothing anyway.
                Case Else
                    objMultiLinesSetting = Nothing
                    Return Nothing
            End Select

        End Function
#End Region

    End Class
End Namespace
