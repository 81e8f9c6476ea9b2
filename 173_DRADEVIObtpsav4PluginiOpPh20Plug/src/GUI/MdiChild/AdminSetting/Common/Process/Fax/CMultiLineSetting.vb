Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
    Public Class CMultiLineSetting
        ''' <summary>
        ''' Limits assigned as text to Max of the NumberOfReceive define item, chosen by fax market
        ''' area in GetDefineItem.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

#Region "Function"
        ''' <summary>
        ''' パネルタイプを取得します。
        ''' </summary>
        ''' <param name="objControl">オブジェクト</param>
        ''' <returns>パネルタイプ</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As AdminSetting.Fax.MfpMultiLineSetting
            ' DirectCast throws InvalidCastException for any control that is not a
            ' MfpMultiLineSetting; Nothing passes through and fails at the caller's first member
            ' access.
            Return DirectCast(objControl, AdminSetting.Fax.MfpMultiLineSetting)
        End Function
#End Region

#Region "表示用データ取得関連"

        ''' <summary>
        ''' パネル下層にセットしているWSデータを取得します
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strRtn As String = ""
            Dim mfpControl As AdminSetting.Fax.MfpMultiLineSetting = GetControlType(objControl)

            ' Any enum value outside these five leaves strRtn as "".
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strRtn = mfpControl.ctlLine2Setting.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strRtn = mfpControl.ctlDialType2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strRtn = mfpControl.ctlNumberOfReceive2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    ' Lowercased to match GetDefaultData, which lowercases the stored Enable value
                    ' as well, so values that differ only in letter case compare equal.
                    strRtn = mfpControl.ctlSoundEnable2nd.GetValue().ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    strRtn = mfpControl.ctlFaxIDMulti.GetValue()
            End Select

            mfpControl = Nothing
            Return strRtn
        End Function

        ''' <summary>
        ''' パネル表示用WSデータを取得します
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strRtn As String = ""
            Dim mfpControl As AdminSetting.Fax.MfpMultiLineSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strRtn = mfpControl.ctlLine2Setting.GetText()
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strRtn = mfpControl.ctlDialType2nd.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strRtn = mfpControl.ctlNumberOfReceive2nd.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    ' Not lowercased, so the sound switch shows the control's text as is, unlike
                    ' the value from GetDisplayData.
                    strRtn = mfpControl.ctlSoundEnable2nd.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    strRtn = mfpControl.ctlFaxIDMulti.GetText()
            End Select

            mfpControl = Nothing
            Return strRtn
        End Function

        ''' <summary>
        ''' 対象項目のパネルコントロールを返します。
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfpControl As AdminSetting.Fax.MfpMultiLineSetting = GetControlType(objControl)

            ' Any enum value outside these five reaches Case Else and returns Nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    Return objMfpControl.ctlLine2Setting
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    Return objMfpControl.ctlDialType2nd
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    Return objMfpControl.ctlNumberOfReceive2nd
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    Return objMfpControl.ctlSoundEnable2nd
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    Return objMfpControl.ctlFaxIDMulti
                Case Else
                    objMfpControl = Nothing
                    Return Nothing
            End Select
        End Function
#End Region

#Region "初期表示セット"

        ''' <summary>
        ''' 対象項目の初期値を取得します。
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            Dim strRtn As String = ""
            ' Reads the original device settings, not the panel: Line2Setting comes from
            ' LineSetting, while the dial type, NumberOfReceive and monitor sound come from
            ' CircuitParameter, the same nesting the define items have in GetDefineItem.
            Dim objAddressList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strRtn = objAddressList.LineSetting.Line2Setting
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strRtn = objAddressList.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strRtn = objAddressList.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    ' If Enable is Nothing, ToLower throws NullReferenceException; otherwise the
                    ' value ends up in the same case as in GetDisplayData.
                    strRtn = objAddressList.CircuitParameter.CircuitMonitorSound.Enable.ToLower
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    strRtn = objAddressList.MultiLinesFaxID

            End Select
            objAddressList = Nothing
            Return strRtn
        End Function

        ''' <summary>
        ''' 対象項目のパネルを表示します。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfpControl As AdminSetting.Fax.MfpMultiLineSetting = GetControlType(objControl)

            ' Only shows the chosen child and never hides the others; an unknown enum value
            ' changes nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    objMfpControl.ctlLine2Setting.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    objMfpControl.ctlDialType2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    objMfpControl.ctlNumberOfReceive2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    objMfpControl.ctlSoundEnable2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    objMfpControl.ctlFaxIDMulti.Visible = True
            End Select
            objMfpControl = Nothing
        End Sub
#End Region

#Region "WSデータセット"

        ''' <summary>
        ''' 入力された情報をプロパティにセットします。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        ''' <param name="objDeviceAdminSetting">画面のプロパティを更新するオブジェクト</param>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objMfpControl As AdminSetting.Fax.MfpMultiLineSetting = GetControlType(objControl)
            ' The panel's own GUIToObject does the copying; the ByRef settings object is passed
            ' on, so any reassignment there reaches the caller.
            objMfpControl.GUIToObject(objDeviceAdminSetting)
        End Sub
#End Region

#Region "初期化"
        ''' <summary>
        ''' コントロールを初期化します。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        ''' <param name="objParameterInfo">パラメータ情報オブジェクト</param>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
            Dim objMfpControl As AdminSetting.Fax.MfpMultiLineSetting = GetControlType(objControl)

            objMfpControl.ctlLine2Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine2Setting), Utility.CAdmin.GetLine2SettingItemList(), objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpControl.ctlDialType2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType2nd), Utility.CAdmin.GetDialType2ndItemList(objDevice), objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Only this call passes objDevice to GetDefineItem, so only this control gets the
            ' market-specific Max; the other calls leave objDevice as Nothing, which their cases
            ' never read.
            objMfpControl.ctlNumberOfReceive2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive2nd, objDevice), UserComponent.PsaInputText.ControlType.Numeric, objMfpControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The sound switch takes its on and off labels from objParameterInfo rather than from
            ' a define item.
            objMfpControl.ctlSoundEnable2nd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The fax ID is an editable text input of type AlphaNumericSymbolHankaku, with its
            ' rules taken from its define item.
            objMfpControl.ctlFaxIDMulti.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti), UserComponent.PsaInputText.ControlType.AlphaNumericSymbolHankaku, objMfpControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objMfpControl = Nothing
        End Sub
#End Region

#Region "初期表示時"
        ''' <summary>
        ''' 規約項目定義要素取得
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As DataObjectV34.CDevice = Nothing) As Define.Objects.Defines.Parameter.CDefineItem
            ' Define items come from the fax multi-line section of Define.Validater, the
            ' counterpart of the data tree GetDefaultData walks.
            Dim objFax As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    Return objFax.LineSetting.Line2Setting
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    Return objFax.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    ' Fax市場ごとの制御値を変更する
                    If objDevice IsNot Nothing Then
                        ' Only the UK and USA/Canada lower the limit, and any other market gets
                        ' a Max of 15. For example, on a UK device the limit becomes 3, so a
                        ' ring count of 4 is above the Max given to the control; on a USA/Canada
                        ' device 3 already is.
                        Select Case objDevice.WhatIsMyFaxMarketArea
                            ' UKの場合、3を設定
                            Case DataObjectV34.Device.Common.CEnumDefine.FaxMarketAreaType.UKFax
                                objFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                                ' USA,CANADAの場合、2を設定
                            Case DataObjectV34.Device.Common.CEnumDefine.FaxMarketAreaType.USA_CANADA
                                objFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case Else
                                ' Every market value other than the two above lands here, so the
                                ' limit is set to 15.
                                objFax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    ' When objDevice is Nothing, no branch runs and the returned item keeps
                    ' whatever Max it already holds.
                    Return objFax.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    Return objFax.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlFaxIDMulti
                    Return objFax.MultiLinesFaxID
            End Select
            ' Reached only for enum values outside the five cases, which get Nothing.
            objFax = Nothing
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
