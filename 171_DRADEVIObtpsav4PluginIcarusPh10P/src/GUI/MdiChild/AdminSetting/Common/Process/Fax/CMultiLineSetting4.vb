' Connects the generic admin-setting screen to the fax line-4 panel: each public method takes a
' plain Control, casts it to MfpMultiLineSetting4, and selects one child control by the
' CConst.TypeAdminSetting value. GetDisplayData and GetDisplayValue read the current value or
' text, GetControl and VisibleTargetPanel return or reveal a child, and GetDefaultData reads the
' same item from a device admin setting. InitControl must run before the readers. It builds each
' child from define items given by GetDefineItem, and some limits are first adjusted for the
' device's fax market. GUIToObject passes the write-back to the panel itself.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DevicePermanentSetting.Parameter.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65


Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
''' <summary>
''' Stateless set of Shared methods. All panel state lives in the MfpMultiLineSetting4 instance
''' passed in, and all limit state lives in the shared Validater define objects.
''' </summary>
Public Class CMultiLineSetting4
    '---入力チェック値定義(主にデフォルト設定中の処理で実施)---
    '受信を行う回線数
    Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
    ''' <summary>
    ''' The three strings are written into NumberOfReceive.Max by GetDefineItem. They stay strings
    ''' because the define item stores its limits as text.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
    Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

#Region " FAX専用メソッド(企画No.1) "
    ''' <summary> コントロールをキャストする </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <returns>キャストしたMFPコントロール</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpMultiLineSetting4
        ' DirectCast does no conversion. A control of any other type raises InvalidCastException
        ' here. A Nothing argument passes through and fails at the caller's first member access.
        Return DirectCast(objControl, MfpMultiLineSetting4)
    End Function
#End Region


#Region " ADC & FAX共有メソッド(企画No.1) "
    ''' <summary> オブジェクトの値を返す </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <returns>取得したオブジェクトの値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' An enum value with no matching Case leaves this as the empty string. Callers therefore
        ' get "" rather than an error for items this panel does not own.
        Dim strRev As String = ""
        Dim objMfpMultiLineSetting4 As MfpMultiLineSetting4 = GetControlType(objControl) '操作対象のコントール

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                strRev = objMfpMultiLineSetting4.ctlLine4Setting.GetValue()
            Case CConst.TypeAdminSetting.ctlFaxIdName4
                strRev = objMfpMultiLineSetting4.ctlFaxIdName4.GetValue()

            Case CConst.TypeAdminSetting.ctlDialType4th
                strRev = objMfpMultiLineSetting4.ctlDialType4th.GetValue()
            Case CConst.TypeAdminSetting.ctlRingPattern4th
                strRev = objMfpMultiLineSetting4.ctlRingPattern4th.GetValue()
            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                strRev = objMfpMultiLineSetting4.ctlNumberOfReceive4th.GetValue()
            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                strRev = objMfpMultiLineSetting4.ctlTimeOfReceive4th.GetValue()
            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                ' Only the monitor-sound value is lowercased. GetDefaultData lowercases its
                ' default the same way, so both results share one casing for this item.
                strRev = objMfpMultiLineSetting4.ctlSoundEnable4th.GetValue().ToLower()

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                strRev = objMfpMultiLineSetting4.ctlFaxIDMulti4.GetValue()
        End Select

        objMfpMultiLineSetting4 = Nothing
        Return strRev
    End Function

    ''' <summary> デバッグ用の表示文字を返す </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <returns>表示項目名</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strRev As String = ""
        Dim objMfpMultiLineSetting4 As MfpMultiLineSetting4 = GetControlType(objControl) '操作対象のコントール

        ' Same cases as GetDisplayData, but it calls GetText, which gives the shown text rather
        ' than the stored value, for debug display.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                strRev = objMfpMultiLineSetting4.ctlLine4Setting.GetText()
            Case CConst.TypeAdminSetting.ctlFaxIdName4
                strRev = objMfpMultiLineSetting4.ctlFaxIdName4.GetText()

            Case CConst.TypeAdminSetting.ctlDialType4th
                strRev = objMfpMultiLineSetting4.ctlDialType4th.GetText()
            Case CConst.TypeAdminSetting.ctlRingPattern4th
                strRev = objMfpMultiLineSetting4.ctlRingPattern4th.GetText()
            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                strRev = objMfpMultiLineSetting4.ctlNumberOfReceive4th.GetText()
            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                strRev = objMfpMultiLineSetting4.ctlTimeOfReceive4th.GetText()
            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                strRev = objMfpMultiLineSetting4.ctlSoundEnable4th.GetText()

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                strRev = objMfpMultiLineSetting4.ctlFaxIDMulti4.GetText()

        End Select

        objMfpMultiLineSetting4 = Nothing
        Return strRev
    End Function

    ''' <summary> コントロールを返す </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <returns>取得したコントロール</returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objMfpMultiLineSetting4 As MfpMultiLineSetting4 = GetControlType(objControl) '操作対象のコントール

        ' Unlike the two readers above, this method has a Case Else. An unknown item yields
        ' Nothing instead of a control.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                Return objMfpMultiLineSetting4.ctlLine4Setting
            Case CConst.TypeAdminSetting.ctlFaxIdName4
                Return objMfpMultiLineSetting4.ctlFaxIdName4

            Case CConst.TypeAdminSetting.ctlDialType4th
                Return objMfpMultiLineSetting4.ctlDialType4th
            Case CConst.TypeAdminSetting.ctlRingPattern4th
                Return objMfpMultiLineSetting4.ctlRingPattern4th
            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                Return objMfpMultiLineSetting4.ctlNumberOfReceive4th
            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                Return objMfpMultiLineSetting4.ctlTimeOfReceive4th
            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                Return objMfpMultiLineSetting4.ctlSoundEnable4th
            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                Return objMfpMultiLineSetting4.ctlFaxIDMulti4

            Case Else
                objMfpMultiLineSetting4 = Nothing
                Return Nothing
        End Select
    End Function


    ''' <summary> 対象項目のデフォルトデータを取得する </summary>
    ''' <param name="objOriginalDeviceAdminSetting">デフォルトの値を取得する設定データ</param>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <param name="objControl">操作中の機能コントロール(ColorMode処理(部品)による表示値の制御が必要な場合のみ指定)</param>
    ''' <returns>対象項目のデフォルト値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                          ByVal enmType As CConst.TypeAdminSetting, _
                                          ByVal objControl As Control) As String
        Dim strRev As String = ""
        ' The MultiLinesSetting chain is read before the Select for every item, so a missing
        ' PermanentSetting or Fax part fails even for ctlFaxIdName4. That case reads from
        ' FaxSender instead.
        Dim objMultiLinesSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                strRev = objMultiLinesSetting.LineSetting.Line4Setting
            Case CConst.TypeAdminSetting.ctlFaxIdName4
                ' Only this item uses objControl. The panel's own ctlFaxIdName4 turns the
                ' FaxSender.Default4 value into its default string. For every other item
                ' objControl is ignored and may be Nothing.
                strRev = GetControlType(objControl).ctlFaxIdName4.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4)

            Case CConst.TypeAdminSetting.ctlDialType4th
                strRev = objMultiLinesSetting.CircuitParameter4.DialType
            Case CConst.TypeAdminSetting.ctlRingPattern4th
                strRev = objMultiLinesSetting.CircuitParameter4.RingPattern
            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                strRev = objMultiLinesSetting.CircuitParameter4.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                strRev = objMultiLinesSetting.CircuitParameter4.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                ' The on/off flag is converted with ToString and lowercased to match the
                ' lowercased GetValue result in GetDisplayData.
                strRev = objMultiLinesSetting.CircuitParameter4.CircuitMonitorSound.IsEnable_OnOff.ToString().ToLower()

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                strRev = objMultiLinesSetting.MultiLinesFaxID4
        End Select

        objMultiLinesSetting = Nothing
        Return strRev
    End Function

    ''' <summary> 操作対象のパネルを表示する </summary>
    ''' <param name="objControl">表示要求された機能コントロール</param>
    ''' <param name="enmType">処理対象の管理者設定項目</param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        ' Only sets the chosen child to visible. It never hides the others, so any earlier hiding
        ' must be done by the caller.
        Dim objMfpMultiLineSetting4 As MfpMultiLineSetting4 = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                objMfpMultiLineSetting4.ctlLine4Setting.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIdName4
                objMfpMultiLineSetting4.ctlFaxIdName4.Visible = True

            Case CConst.TypeAdminSetting.ctlDialType4th
                objMfpMultiLineSetting4.ctlDialType4th.Visible = True
            Case CConst.TypeAdminSetting.ctlRingPattern4th
                objMfpMultiLineSetting4.ctlRingPattern4th.Visible = True
            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                objMfpMultiLineSetting4.ctlNumberOfReceive4th.Visible = True
            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                objMfpMultiLineSetting4.ctlTimeOfReceive4th.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                objMfpMultiLineSetting4.ctlSoundEnable4th.Visible = True

            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                objMfpMultiLineSetting4.ctlFaxIDMulti4.Visible = True
        End Select
        objMfpMultiLineSetting4 = Nothing
    End Sub


    ''' <summary> コントロールの値をオブジェクトに反映 </summary>
    ''' <param name="objControl">取得したオブジェクトの値</param>
    ''' <param name="objDeviceAdminSetting">機種別AdminSetting</param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        Dim objMfpMultiLineSetting4 As MfpMultiLineSetting4 = GetControlType(objControl) '操作対象のコントール
        ' The panel performs the actual copy of all its children into the setting. The ByRef
        ' argument is handed on as received.
        objMfpMultiLineSetting4.GUIToObject(objDeviceAdminSetting)
        objMfpMultiLineSetting4 = Nothing
    End Sub


    ''' <summary> コントロールの初期化 </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <param name="objDevice">機種情報</param>
    ''' <param name="objParameterInfo">Parameter.xmlより取得した静的設定情報</param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, _
                                   ByVal objDevice As CDevice)
        Dim objMfpMultiLineSetting4 As MfpMultiLineSetting4 = GetControlType(objControl) '操作対象のコントール
        ' Reused twice: first for the line setting, then for the receive-time item. Its second
        ' value has its Min and Max rewritten before use.
        Dim objDefItem4 As CDefineItem        'Define情報退避用(4回線のとき)

        '回線情報
        objDefItem4 = GetDefineItem(CConst.TypeAdminSetting.ctlLine4Setting)
        ' Each child's InitControl gets a define item, an item list or input type, the shared
        ' ToolTip1 and the Parameter.xml info. ctlFaxIdName4 alone gets Nothing as its define
        ' item, and its choices come from the device's current FaxSenderInfoList. The receive
        ' count is fetched with objDevice, so its market maximum is set before the control reads
        ' it.
        objMfpMultiLineSetting4.ctlLine4Setting.InitControl(objDefItem4, _
                                                            Utility.CAdmin.GetLine2SettingItemList, objMfpMultiLineSetting4.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        '送信した際にポート毎のFAX宛先を表示of IDにするための設定
        objMfpMultiLineSetting4.ctlFaxIdName4.InitControl(Nothing, _
                                                            Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), objMfpMultiLineSetting4.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        'ダイアルタイプ
        objMfpMultiLineSetting4.ctlDialType4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType4th), Utility.CAdmin.GetDialType2ndItemList(objDevice), objMfpMultiLineSetting4.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        'リングパターン
        objMfpMultiLineSetting4.ctlRingPattern4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern4th), Utility.CAdmin.GetRingPatternItemList, _
                                                            objMfpMultiLineSetting4.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        '受信を行う回数
        objMfpMultiLineSetting4.ctlNumberOfReceive4th.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive4th, objDevice), PsaInputText.ControlType.Numeric, _
                                                                objMfpMultiLineSetting4.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        '受信を行う時間
        objDefItem4 = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive4th, objDevice)
        ' The Min and Max writes land on the shared define object returned by GetDefineItem, not
        ' on a copy. Every later reader of TimeOfReceive sees the last market's range. For
        ' example, a TW device leaves "3"/"14" in place until another InitControl runs.
        Select Case objDevice.WhatIsMyFaxMarketArea
            Case CEnumDefine.FaxMarketAreaType.COUNTRY_TYPE_TW
                objDefItem4.Min = "3"    '台湾のみ3～14
                objDefItem4.Max = "14"    '台湾のみ3～14
            Case CEnumDefine.FaxMarketAreaType.KM_COUNTRY_TYPE_SA
                objDefItem4.Min = "4"    'SA－601TMPのみ4～29
                objDefItem4.Max = "29"   'SA－601TMPのみ4～29
            Case CEnumDefine.FaxMarketAreaType.COUNTRY_TYPE_KM_UK
                objDefItem4.Min = "0"    'FE501のみ 0～8
                objDefItem4.Max = "8"    'FE501のみ 0～8
            Case Else
                objDefItem4.Min = "0"    '0～45
                objDefItem4.Max = "45"   '0～45
        End Select
        ' Must come after the Select above, so the control is built with the market-specific range
        ' rather than the define file's own limits.
        objMfpMultiLineSetting4.ctlTimeOfReceive4th.InitControl(objDefItem4, PsaInputText.ControlType.Numeric, _
            objMfpMultiLineSetting4.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        '回線モニタ音
        objMfpMultiLineSetting4.ctlSoundEnable4th.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, _
            objMfpMultiLineSetting4.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        '複数回線一括設定(FAXIDの回線4)
        objMfpMultiLineSetting4.ctlFaxIDMulti4.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti4), PsaInputText.ControlType.Alphanumeric_Kana, _
                                                                objMfpMultiLineSetting4.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        ' The sound control is built from the on/off messages, and the fax-ID control from an
        ' Alphanumeric_Kana input type, before this point.
        objMfpMultiLineSetting4 = Nothing
    End Sub

    ''' <summary> ADC用Defineデータを返す </summary>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <param name="objDevice">機種情報</param>
    ''' <returns>取得したDefineデータ</returns>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                                                Optional ByVal objDevice As CDevice = Nothing) As CDefineItem
        ' All define items come from the single shared
        ' Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting. Its line-4 items resolve to
        ' CircuitParameter, LineSetting.Line2Setting and MultiLinesFaxID.
        Dim objMS4 As CMultiLinesSetting = Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlLine4Setting
                ' The line-4 selector is given the LineSetting.Line2Setting define item, and
                ' InitControl pairs it with GetLine2SettingItemList.
                Return objMS4.LineSetting.Line2Setting
            Case CConst.TypeAdminSetting.ctlDialType4th
                Return objMS4.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlRingPattern4th
                Return objMS4.CircuitParameter.RingPattern
            Case CConst.TypeAdminSetting.ctlNumberOfReceive4th
                ' The market maximum is applied only when objDevice is given, and InitControl
                ' passes it for the receive count. Brazil caps at 3 and Germany at 2. Other
                ' markets use 15.
                If objDevice IsNot Nothing Then
                    'FAX市場毎に最大値を変更
                    Dim enmMarket As CEnumDefine.FaxMarketAreaType = objDevice.WhatIsMyFaxMarketArea
                    Select Case enmMarket
                        Case CEnumDefine.FaxMarketAreaType.COUNTRY_TYPE_KM_BRAZIL
                            objMS4.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                        Case CEnumDefine.FaxMarketAreaType.COUNTRY_TYPE_KM_GERMANY
                            objMS4.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                        Case Else
                            objMS4.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                    End Select
                End If
                ' The same shared define item is returned with or without objDevice. A call
                ' without a device returns whatever Max the last device-aware call left there, for
                ' example "2" after a Germany device.
                Return objMS4.CircuitParameter.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlTimeOfReceive4th
                Return objMS4.CircuitParameter.TimeOfReceive
            Case CConst.TypeAdminSetting.ctlSoundEnable4th
                Return objMS4.CircuitParameter.CircuitMonitorSound.Enable
            Case CConst.TypeAdminSetting.ctlFaxIDMulti4
                Return objMS4.MultiLinesFaxID
            ' Items with no define entry fall here. ctlFaxIdName4 is one such item, which is why
            ' InitControl passes Nothing for it directly.
            Case Else
                objMS4 = Nothing
                Return Nothing
        End Select
    End Function


#End Region
End Class
End Namespace
