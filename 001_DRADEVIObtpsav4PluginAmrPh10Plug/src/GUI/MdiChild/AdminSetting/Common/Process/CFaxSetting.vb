' Connects the fax settings panel, reached as an MfpFaxSetting, to the admin setting screen
' through Shared functions keyed by CConst.TypeAdminSetting. Each public method casts the passed
' control with GetControlType, then a Select Case maps the item type to one child control on that
' panel and reads it, shows it or returns it. InitControl gives each child control its definition
' item from GetDefineItem, the panel's tooltip and, for choice items, a list built for the device.
' GetDefaultData takes most values from the fax part of the device's original permanent settings,
' while GUIToObject hands the panel's current values back to the device setting object. Item types
' that a method's Select Case does not list give an empty string, Nothing or no action.
Namespace GUI.MdiChild.AdminSetting.Common.Process

#Region "ファイル情報"
'/*************************************************************************
' *
' * プロジェクト	: bt-psa
' * プログラム名	: CFaxSetting.vb
' *
' * 機能・仕様     : FAX設定クラス
' *
' * 更新履歴		: 2010.09.08 初版作成
' *
' ************************************************************************/
#End Region


''' <summary>
''' Holds no instance state: every member is Shared, and the only fields are the receive and redial
''' maximum constants that GetDefineItem writes into the definition items before returning them.
''' </summary>
Public Class CFaxSetting

#Region "定数定義"
    '[ProjectID:36000]ADD_BEGIN 2012/12/25
    'リダイヤル回数の入力許容範囲のMAX値
    Private Const DEF_NUMBEROFREDIAL_7 As String = "7"
    ''' <summary>
    ''' Redial maximum for the area values 2, 7 and 30 in GetDefineItem; the value 7 above is used
    ''' for any area that GetDefineItem does not list.
    ''' </summary>
    Private Const DEF_NUMBEROFREDIAL_2 As String = "2"
    ''' <summary>
    ''' Redial maximum for the four named market areas in GetDefineItem. All these limits are kept
    ''' as strings because they are assigned directly to a definition item's Max.
    ''' </summary>
    Private Const DEF_NUMBEROFREDIAL_1 As String = "1"
    '受信回数の入力許容範囲のMAX値
    Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
    ''' <summary>
    ''' Receive count maximum for area value 30; the value 15 above covers every area other than 30
    ''' and 7.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
    ''' <summary>
    ''' Receive count maximum for area value 7. It has the same text as DEF_NUMBEROFREDIAL_2, but
    ''' the two are separate constants, so changing one leaves the other limit as it is.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_2 As String = "2"
    '[ProjectID:36000]ADD_END 2012/12/25

#End Region

#Region "表示データ取得"
    '-------------------------------------------------------------------------------
    ' 機能: 表示データの取得(表示値以外)
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: 正常時=表示値、異常時=""
    '-------------------------------------------------------------------------------
    Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting _
                                         ) As String
        ' Stays empty when enmType names no fax item, so the caller gets an empty string for an
        ' unknown type rather than an error.
        Dim strReturn As String = ""
        ' The cast runs before enmType is checked, so a control of another type throws even for an
        ' item type that this method does not handle.
        Dim objTarget As MfpFaxSetting = GetControlType(objControl)

        ' Reads each child control's GetValue, while GetDisplayValue reads GetText from the same
        ' control; both Select blocks list the same fourteen items in the same order.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                strReturn = objTarget.ctlFaxID.GetValue
            Case CConst.TypeAdminSetting.ctlFaxIdName
                strReturn = objTarget.ctlFaxIdName.GetValue
            Case CConst.TypeAdminSetting.ctlTtiInfo
                strReturn = objTarget.ctlTtiInfo.GetValue
            Case CConst.TypeAdminSetting.ctlRtiInfo
                strReturn = objTarget.ctlRtiInfo.GetValue
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                strReturn = objTarget.ctlPrintReceiversName.GetValue
            Case CConst.TypeAdminSetting.ctlDialType
                strReturn = objTarget.ctlDialType.GetValue
            Case CConst.TypeAdminSetting.ctlReceiveType
                strReturn = objTarget.ctlReceiveType.GetValue
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                strReturn = objTarget.ctlNumberOfReceive.GetValue
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                strReturn = objTarget.ctlNumberOfRedial.GetValue
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                strReturn = objTarget.ctlIntervalOfRedial.GetValue
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                strReturn = objTarget.ctlAutoCircuitChange.GetValue
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                strReturn = objTarget.ctlAnsweringDevice.GetValue
            Case CConst.TypeAdminSetting.ctlSoundEnable
                strReturn = objTarget.ctlSoundEnable.GetValue
            Case CConst.TypeAdminSetting.ctlSoundVolume
                strReturn = objTarget.ctlSoundVolume.GetValue
        End Select

        ' Only clears the local variable; the panel and its child controls are left as they are.
        objTarget = Nothing
        Return strReturn
    End Function
#End Region

#Region "表示値取得"
    '-------------------------------------------------------------------------------
    ' 機能: 表示値の取得
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: 正常時=表示値、異常時=""
    '-------------------------------------------------------------------------------
    Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                           ByVal enmType As CConst.TypeAdminSetting _
                                          ) As String
        Dim strReturn As String = ""
        Dim objTarget As MfpFaxSetting = GetControlType(objControl)

        ' Same mapping as GetDisplayData but through GetText. A new fax item has to be added here,
        ' in GetDisplayData, GetControl, VisibleTargetPanel, GetDefaultData and GetDefineItem for
        ' it to be handled in every path.
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                strReturn = objTarget.ctlFaxID.GetText
            Case CConst.TypeAdminSetting.ctlFaxIdName
                strReturn = objTarget.ctlFaxIdName.GetText
            Case CConst.TypeAdminSetting.ctlTtiInfo
                strReturn = objTarget.ctlTtiInfo.GetText
            Case CConst.TypeAdminSetting.ctlRtiInfo
                strReturn = objTarget.ctlRtiInfo.GetText
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                strReturn = objTarget.ctlPrintReceiversName.GetText
            Case CConst.TypeAdminSetting.ctlDialType
                strReturn = objTarget.ctlDialType.GetText
            Case CConst.TypeAdminSetting.ctlReceiveType
                strReturn = objTarget.ctlReceiveType.GetText
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                strReturn = objTarget.ctlNumberOfReceive.GetText
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                strReturn = objTarget.ctlNumberOfRedial.GetText
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                strReturn = objTarget.ctlIntervalOfRedial.GetText
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                strReturn = objTarget.ctlAutoCircuitChange.GetText
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                strReturn = objTarget.ctlAnsweringDevice.GetText
            Case CConst.TypeAdminSetting.ctlSoundEnable
                strReturn = objTarget.ctlSoundEnable.GetText
            Case CConst.TypeAdminSetting.ctlSoundVolume
                strReturn = objTarget.ctlSoundVolume.GetText
        End Select

        objTarget = Nothing
        Return strReturn
    End Function
#End Region

#Region "取得"
    '-------------------------------------------------------------------------------
    ' 機能: コントロールの取得
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: ProjectData.UserInputControls.Common.PsaControlBase派生コントロール/失敗=Nothing
    '-------------------------------------------------------------------------------
    Public Shared Function GetControl(ByVal objControl As Control, _
                                      ByVal enmType As CConst.TypeAdminSetting _
                                     ) As Control
        ' Returns only the child control for enmType, never the panel itself, so the caller can
        ' reach the control's own members directly.
        Dim objTarget As MfpFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                Return objTarget.ctlFaxID
            Case CConst.TypeAdminSetting.ctlFaxIdName
                Return objTarget.ctlFaxIdName
            Case CConst.TypeAdminSetting.ctlTtiInfo
                Return objTarget.ctlTtiInfo
            Case CConst.TypeAdminSetting.ctlRtiInfo
                Return objTarget.ctlRtiInfo
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                Return objTarget.ctlPrintReceiversName
            Case CConst.TypeAdminSetting.ctlDialType
                Return objTarget.ctlDialType
            Case CConst.TypeAdminSetting.ctlReceiveType
                Return objTarget.ctlReceiveType
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                Return objTarget.ctlNumberOfReceive
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                Return objTarget.ctlNumberOfRedial
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                Return objTarget.ctlIntervalOfRedial
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                Return objTarget.ctlAutoCircuitChange
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                Return objTarget.ctlAnsweringDevice
            Case CConst.TypeAdminSetting.ctlSoundEnable
                Return objTarget.ctlSoundEnable
            Case CConst.TypeAdminSetting.ctlSoundVolume
                Return objTarget.ctlSoundVolume
            ' Unlisted item types give Nothing, so a caller must check the result before using it.
            Case Else
                Return Nothing
        End Select
    End Function
#End Region

#Region "デフォルトデータ取得"
    '-------------------------------------------------------------------------------
    ' 機能: デフォルトデータの取得
    '  引数: ARG1 - IN: 元情報
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: 正常時=表示値、異常時=""
    '-------------------------------------------------------------------------------
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As v4.DataObjectV41.Device.CDeviceAdminSetting, _
                                          ByVal enmType As CConst.TypeAdminSetting, _
                                          ByVal objControl As Control _
                                         ) As String
        ' Defaults to empty for any item type that the Select below does not list.
        Dim strReturn As String = ""
        ' Values come from the original settings object, not from the screen. A Nothing argument
        ' or a missing PermanentSetting makes this line throw before enmType is looked at.
        Dim objFax As v4.DataObjectV41.Device.AdminSetting.Permanent.CPermanentFax = objOriginalDeviceAdminSetting.PermanentSetting.Fax

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                strReturn = objFax.FaxID.ID
            Case CConst.TypeAdminSetting.ctlFaxIdName
                ' The sender name is the one default read from the panel's control, through
                ' GetOriginalValue, rather than from objFax; this case and the auto circuit change
                ' case are the only places objControl is used.
                strReturn = GetControlType(objControl).ctlFaxIdName.GetOriginalValue
            Case CConst.TypeAdminSetting.ctlTtiInfo
                strReturn = objFax.Information.Tti
            Case CConst.TypeAdminSetting.ctlRtiInfo
                strReturn = objFax.Information.Rti
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                strReturn = CType(objFax.Information.IsPrintReceiversName, String)
            Case CConst.TypeAdminSetting.ctlDialType
                strReturn = objFax.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlReceiveType
                strReturn = objFax.CircuitParameter.ReceiveType
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                strReturn = objFax.CircuitParameter.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                strReturn = objFax.CircuitParameter.NumberOfReDial
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                strReturn = objFax.CircuitParameter.IntervalOfReDial
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                ' Builds one combined default from three settings, the auto change flag plus the
                ' outer telephone's sound flag and call time, using the control's own
                ' CreateValueList, so the value is built by the same control that shows it.
                Dim objParam As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CCircuitParameter = objFax.CircuitParameter
                strReturn = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList( _
                                                                                                objParam.IsAutoCircuitChange, _
                                                                                                objParam.OuterTelephone.IsSound, _
                                                                                                objParam.OuterTelephone.CallTime _
                                                                                           )
                objParam = Nothing
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                strReturn = objFax.CircuitParameter.IsAnsweringDevice.ToString
            Case CConst.TypeAdminSetting.ctlSoundEnable
                strReturn = objFax.CircuitParameter.CircuitMonitorSound.IsEnable.ToString
            Case CConst.TypeAdminSetting.ctlSoundVolume
                strReturn = objFax.CircuitParameter.CircuitMonitorSound.Volume
        End Select

        objFax = Nothing
        Return strReturn
    End Function
#End Region

#Region "対象パネルの表示"
    '-------------------------------------------------------------------------------
    ' 機能: 対象パネルの表示
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: なし
    '-------------------------------------------------------------------------------
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                         ByVal enmType As CConst.TypeAdminSetting _
                                        )
        ' Only sets Visible to True for the chosen item; nothing here hides any item, and an
        ' unlisted type changes nothing.
        Dim objTarget As MfpFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                objTarget.ctlFaxID.Visible = True
            Case CConst.TypeAdminSetting.ctlFaxIdName
                objTarget.ctlFaxIdName.Visible = True
            Case CConst.TypeAdminSetting.ctlTtiInfo
                objTarget.ctlTtiInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlRtiInfo
                objTarget.ctlRtiInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                objTarget.ctlPrintReceiversName.Visible = True
            Case CConst.TypeAdminSetting.ctlDialType
                objTarget.ctlDialType.Visible = True
            Case CConst.TypeAdminSetting.ctlReceiveType
                objTarget.ctlReceiveType.Visible = True
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                objTarget.ctlNumberOfReceive.Visible = True
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                objTarget.ctlNumberOfRedial.Visible = True
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                objTarget.ctlIntervalOfRedial.Visible = True
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                objTarget.ctlAutoCircuitChange.Visible = True
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                objTarget.ctlAnsweringDevice.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundEnable
                objTarget.ctlSoundEnable.Visible = True
            Case CConst.TypeAdminSetting.ctlSoundVolume
                objTarget.ctlSoundVolume.Visible = True
        End Select

        objTarget = Nothing
    End Sub
#End Region

#Region "画面からオブジェクトにセット"
    '-------------------------------------------------------------------------------
    ' 機能: 画面からオブジェクトにセット
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN/OUT: 管理者設定情報
    '  戻値: なし
    '-------------------------------------------------------------------------------
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As v4.DataObjectV41.Device.CDeviceAdminSetting)
        ' This class adds no mapping of its own; the cast panel's GUIToObject does all the copying
        ' into objDeviceAdminSetting.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub
#End Region

#Region "コントロールの初期化"
    '-------------------------------------------------------------------------------
    ' 機能: コントロールの初期化
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG1 - IN: パラメータ情報
    '      : ARG2 - IN: デバイス情報
    '  戻値: なし
    '-------------------------------------------------------------------------------
    Public Shared Sub InitControl(ByVal objControl As Control, _
                                  ByVal objParameterInfo As CParameterInfo, _
                                  ByVal objDevice As v4.DataObjectV41.CDevice _
                                 )
        ' Every child control receives the panel's ToolTip1, objParameterInfo and
        ' DoDispValueOnSpread.Yes; the other arguments depend on the kind of control.
        Dim objTarget As MfpFaxSetting = GetControlType(objControl)

        ' Text items receive a definition item plus an input type: AlphaNum for the fax ID, Number
        ' for the receive count, redial count, redial interval and volume, all editable.
        objTarget.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), _
                                       UserComponent.PsaInputText.ControlType.AlphaNum, _
                                       objTarget.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' The sender name control gets no definition item and no choice list from this class.
        objTarget.ctlFaxIdName.InitControl(objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' Choice items get their options from Utility.CAdmin built for objDevice, so the list can
        ' differ from device to device; the receive type list is the only one built without the
        ' device.
        objTarget.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), _
                                         Utility.CAdmin.GetTtiInfoItemList(objDevice), _
                                         objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        objTarget.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), _
                                         Utility.CAdmin.GetRtiInfoItemList(objDevice), _
                                         objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' On and off items take their two labels from objParameterInfo's ManageOnMessage and
        ' ManageOffMessage instead of from a definition item; the answering device and monitor
        ' sound switches are set up the same way.
        objTarget.ctlPrintReceiversName.InitControl(objParameterInfo.ManageOnMessage, _
                                                    objParameterInfo.ManageOffMessage, _
                                                    objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        objTarget.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), _
                                          Utility.CAdmin.GetDialTypeItemList(objDevice), _
                                          objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        objTarget.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), _
                                             Utility.CAdmin.GetReceiveTypeItemList, _
                                             objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        ' The receive and redial counts are the only items whose definition is looked up with
        ' objDevice, so only their Max follows the device's fax market area; for example a device
        ' reporting area 30 gets a receive Max of "3" here.
        objTarget.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), _
                                                 UserComponent.PsaInputText.ControlType.Number, _
                                                 objTarget.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' With a device in FAX_MARKET_AREA_15_KOREA, GetDefineItem sets the redial Max to "1"
        ' before this control receives the item, while the same device's receive Max is "15".
        objTarget.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), _
                                                UserComponent.PsaInputText.ControlType.Number, _
                                                objTarget.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        objTarget.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), _
                                                  UserComponent.PsaInputText.ControlType.Number, _
                                                  objTarget.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        ' The auto circuit change control takes a definition item but no input type and no choice
        ' list.
        objTarget.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), _
                                                   objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        objTarget.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, _
                                                 objParameterInfo.ManageOffMessage, _
                                                 objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        objTarget.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, _
                                             objParameterInfo.ManageOffMessage, _
                                             objTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        objTarget.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), _
                                             UserComponent.PsaInputText.ControlType.Number, _
                                             objTarget.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        objTarget = Nothing
    End Sub
#End Region

#Region "親パネルからコントロールタイプを取得する"
    '-------------------------------------------------------------------------------
    ' 機能: 親パネルからコントロールタイプを取得する
    '  引数: ARG1 - IN: 操作対象のコントロール
    '  戻値: 正常時=MfpFaxSetting、異常時=例外
    '-------------------------------------------------------------------------------
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpFaxSetting
        ' Direct cast with no type test: a control that is not an MfpFaxSetting throws
        ' InvalidCastException, and Nothing comes back as Nothing, so callers then fail on the
        ' first member they read.
        Return CType(objControl, MfpFaxSetting)
    End Function
#End Region

#Region "Defineおよび機種依存情報取得"
    '-------------------------------------------------------------------------------
    ' 機能: Definition情報の取得
    '  引数: ARG1 - IN: 取得対象項目のコントロールタイプ
    '      : ARG2 - IN: デバイス情報（デフォルト=Nothing）
    '  戻値: 定義情報CDefineItem/失敗時=Nothing
    '-------------------------------------------------------------------------------
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                                          Optional ByVal objDevice As v4.DataObjectV41.CDevice = Nothing _
                                         ) As Define.Objects.Defines.Parameter.CDefineItem
        ' Each case returns a part of this definition object; for the two count items the Max is
        ' written into that part first, so the returned CDefineItem already carries the device's
        ' limit.
        Dim objTarget As Define.Objects.DevicePermanentSetting.CFax = Define.Validater.DefDevicePermanentSetting_Fax

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                Return objTarget.FaxID.ID
            Case CConst.TypeAdminSetting.ctlFaxIdName
                Return objTarget.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name
            Case CConst.TypeAdminSetting.ctlTtiInfo
                Return objTarget.Information.Tti
            Case CConst.TypeAdminSetting.ctlRtiInfo
                Return objTarget.Information.Rti
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                Return objTarget.Information.PrintReceiversName
            Case CConst.TypeAdminSetting.ctlDialType
                Return objTarget.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlReceiveType
                Return objTarget.CircuitParameter.ReceiveType
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                '[ProjectID:36000]ADD_BEGIN 2012/01/08 CHANGE
                If Not (objDevice Is Nothing) Then
                    '機種からマーケット情報を取得し、マーケット情報に適した値をセットする
                    Select Case objDevice.WhatIsMyFaxMarketArea
                        ' Area value 30 gives a receive Max of "3": a device whose
                        ' WhatIsMyFaxMarketArea returns 30 gets that limit on the returned item.
                        Case CType(30, v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType)
                            '3台まで受信が可能となる
                            objTarget.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3

                        ' A device in area 7 gets a receive count maximum of 2, and any other area
                        ' the default of 15. A Nothing device leaves whatever Max the definition
                        ' object already holds.
                        Case CType(7, v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType)
                            '2台まで受信が可能となる
                            objTarget.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                        Case Else
                            objTarget.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15

                    End Select
                End If
                '[ProjectID:36000]ADD_END 2012/01/08 CHANGE

                Return objTarget.CircuitParameter.NumberOfReceive
            ' An area can fall into both switches: area 7 gets receive Max 2 and redial Max 2,
            ' area 30 gets receive 3 and redial 2, while area 2 has only a redial limit of 2 and
            ' takes the receive value 15.
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                '[ProjectID:36000]ADD_BEGIN 2012/12/25 CHANGE
                If Not (objDevice Is Nothing) Then
                    '表示可能な数値を更新します。
                    Select Case objDevice.WhatIsMyFaxMarketArea()
                        ' Select Case takes the first matching case, so a value of 2, 7 or 30 is
                        ' caught here before the named members in the next case are compared.
                        Case CType(2, v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType), _
                             CType(7, v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType), _
                             CType(30, v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType)

                            'リダイヤル回数の上限が2のマーケットエリアの場合
                            objTarget.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_2

                        ' These four named areas get a redial maximum of 1. They take no part in
                        ' the receive count branch, so their receive Max is the default.
                        Case (v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType.FAX_MARKET_AREA_05_TAIWAN_FOR_DIANZI), _
                             (v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType.FAX_MARKET_AREA_15_KOREA), _
                             (v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType.FAX_MARKET_AREA_19_MIDEAST), _
                             (v4.DataObjectV41.Device.Common.CEnumDefine.FaxMarketAreaType.FAX_MARKET_AREA_31_ASEAN)
                            'リダイヤル回数の上限が1のマーケットエリアの場合
                            objTarget.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_1
                        ' Any other area gets the default redial maximum of 7.
                        Case Else
                            objTarget.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7

                    End Select
                End If
                '[ProjectID:36000]ADD_END 2012/12/25 CHANGE

                Return objTarget.CircuitParameter.NumberOfReDial
            ' The remaining items return their definition unchanged, and objDevice has no effect
            ' on them.
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                Return objTarget.CircuitParameter.IntervalOfReDial
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                Return objTarget.CircuitParameter.AutoCircuitChange
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                Return objTarget.CircuitParameter.AnsweringDevice
            Case CConst.TypeAdminSetting.ctlSoundEnable
                Return objTarget.CircuitParameter.CircuitMonitorSound.Enable
            Case CConst.TypeAdminSetting.ctlSoundVolume
                Return objTarget.CircuitParameter.CircuitMonitorSound.Volume
        End Select

        ' Reached only for item types that have no case above, which get Nothing; every listed
        ' case returns before this line.
        objTarget = Nothing
        Return Nothing
    End Function
#End Region

End Class
End Namespace
