' Routes each fax setting item of the admin settings screen, chosen by a CConst.TypeAdminSetting
' value, to the matching child control of an MfpFaxSetting panel. Every public shared method first
' casts the passed control to MfpFaxSetting and then selects on the item type. Depending on the
' method, it reads the control's value or text, returns the control itself, makes it visible, or
' builds the initial value from the original device settings. InitControl sets up each child
' control with its definition item from GetDefineItem. For the receive and redial counts, that
' item's Max is first set from the device's fax market area. Writing screen values back into a
' CDeviceAdminSetting is handed whole to the panel's own GUIToObject.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent

Namespace GUI.MdiChild.AdminSetting.Common.Process


    ''' <summary>
    ''' FAX設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFaxSetting

        ''' <summary>
        ''' Upper limits for the redial count, kept as strings because GetDefineItem assigns them to
        ''' the Max of the redial definition item. 7 is used for any market area not listed, and 2
        ''' and 1 are the reduced limits picked by market area.
        ''' </summary>
        Private Const DEF_NUMBEROFREDIAL_7 = "7"
        Private Const DEF_NUMBEROFREDIAL_2 = "2"
        Private Const DEF_NUMBEROFREDIAL_1 = "1"


        ''' <summary>
        ''' Upper limits for the receive count, in the same string form. 15 is used for any other
        ''' market area, 3 for EU and 2 for France.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 = "15"
        Private Const DEF_NUMBEROFRECIVE_3 = "3"
        Private Const DEF_NUMBEROFRECIVE_2 = "2"

#Region "処理種別のコントロールを返す"
        ''' <summary>
        ''' 処理種別のコントロールを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpFaxSetting
            ' DirectCast does no conversion, so every caller must pass an MfpFaxSetting panel. Any
            ' other control raises InvalidCastException. Nothing passes through as Nothing, and
            ' the member access that follows in the callers then fails with
            ' NullReferenceException.
            Return DirectCast(objControl, MfpFaxSetting)
        End Function
#End Region

#Region "画面に表示するデータを返す"
        ''' <summary>
        ''' 画面に表示するデータを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Stays empty when enmType is not one of the thirteen fax items, so callers get an
            ' empty string rather than an error for other item types.
            Dim strDisplayData As String = ""   ' 画面表示データ

            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)
            ' Each case reads GetValue of the matching child control. GetDisplayValue below walks
            ' the same thirteen items but reads GetText, so the two lists must be kept in step
            ' when an item is added or removed.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strDisplayData = objCtlType.ctlFaxID.GetValue()

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strDisplayData = objCtlType.ctlFaxIdName.GetValue()

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strDisplayData = objCtlType.ctlTtiInfo.GetValue()

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strDisplayData = objCtlType.ctlRtiInfo.GetValue()

                Case CConst.TypeAdminSetting.ctlDialType
                    strDisplayData = objCtlType.ctlDialType.GetValue()

                Case CConst.TypeAdminSetting.ctlReceiveType
                    strDisplayData = objCtlType.ctlReceiveType.GetValue()

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strDisplayData = objCtlType.ctlNumberOfReceive.GetValue()

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strDisplayData = objCtlType.ctlNumberOfRedial.GetValue()

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strDisplayData = objCtlType.ctlIntervalOfRedial.GetValue()

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strDisplayData = objCtlType.ctlAutoCircuitChange.GetValue()

                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strDisplayData = objCtlType.ctlAnsweringDevice.GetValue()

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strDisplayData = objCtlType.ctlSoundEnable.GetValue()

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strDisplayData = objCtlType.ctlSoundVolume.GetValue()

            End Select

            ' Only the local reference is cleared; the panel and its controls are left as they
            ' are.
            objCtlType = Nothing

            Return strDisplayData
        End Function
#End Region

        '+++++++++++++++++++++++++++++++ for Spread V4.0 +++++++++++++++++++++++++++++++ START +++++++++++++++++++++++++++++++
#Region "表示値が設定されているテキストを返す"
        ''' <summary>
        ''' 表示値が設定されているテキストを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String
            ' Empty when enmType is not a fax item, as in GetDisplayData.
            Dim strDisplayValue As String = ""

            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)
            ' Same case list as GetDisplayData, but each branch asks the control for GetText
            ' instead of GetValue, so this returns the control's text form of the setting.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strDisplayValue = objCtlType.ctlFaxID.GetText()

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strDisplayValue = objCtlType.ctlFaxIdName.GetText()

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strDisplayValue = objCtlType.ctlTtiInfo.GetText()

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strDisplayValue = objCtlType.ctlRtiInfo.GetText()

                Case CConst.TypeAdminSetting.ctlDialType
                    strDisplayValue = objCtlType.ctlDialType.GetText()

                Case CConst.TypeAdminSetting.ctlReceiveType
                    strDisplayValue = objCtlType.ctlReceiveType.GetText()

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strDisplayValue = objCtlType.ctlNumberOfReceive.GetText()

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strDisplayValue = objCtlType.ctlNumberOfRedial.GetText()

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strDisplayValue = objCtlType.ctlIntervalOfRedial.GetText()

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strDisplayValue = objCtlType.ctlAutoCircuitChange.GetText()

                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strDisplayValue = objCtlType.ctlAnsweringDevice.GetText()

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strDisplayValue = objCtlType.ctlSoundEnable.GetText()

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strDisplayValue = objCtlType.ctlSoundVolume.GetText()

            End Select

            objCtlType = Nothing

            Return strDisplayValue
        End Function
#End Region
        '+++++++++++++++++++++++++++++++ for Spread V4.0 +++++++++++++++++++++++++++++++ END +++++++++++++++++++++++++++++++

        '+++++++++++++++++++++++++++++++ for CrossCheck +++++++++++++++++++++++++++++++ START +++++++++++++++++++++++++++++++
#Region "各コントロールを返す"
        ''' <summary>
        ''' 各コントロールを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As Control
            ' Returns the child control for the item so the caller can work on it directly. An
            ' item type outside the thirteen fax items falls out of the Select and yields Nothing,
            ' which callers must allow for.
            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objCtlType.ctlFaxID

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objCtlType.ctlFaxIdName

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objCtlType.ctlTtiInfo

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objCtlType.ctlRtiInfo

                Case CConst.TypeAdminSetting.ctlDialType
                    Return objCtlType.ctlDialType

                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objCtlType.ctlReceiveType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    Return objCtlType.ctlNumberOfReceive

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return objCtlType.ctlNumberOfRedial

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objCtlType.ctlIntervalOfRedial

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objCtlType.ctlAutoCircuitChange

                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objCtlType.ctlAnsweringDevice

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objCtlType.ctlSoundEnable

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objCtlType.ctlSoundVolume

            End Select

            objCtlType = Nothing

            ' Reached only for an item type that has no case above.
            Return Nothing
        End Function
#End Region
        '+++++++++++++++++++++++++++++++ for CrossCheck +++++++++++++++++++++++++++++++ END +++++++++++++++++++++++++++++++

#Region "初期値が設定されているテキストを返す"
        ''' <summary>
        ''' 初期値が設定されているテキストを返す
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">比較元:機器固有情報の設定</param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            ' Empty when enmType has no case, matching the other lookups in this class.
            Dim strDefaultData As String = ""   ' 初期値

            ' Initial values come from the original settings passed in (the comparison source),
            ' not from the screen. The two exceptions are the items below that ask their own
            ' controls.
            Dim objPermanantFax As CPermanentFax = objOriginalDeviceAdminSetting.PermanentSetting.Fax
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strDefaultData = objPermanantFax.FaxID.ID

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    ' The sender name is not read from the stored fax settings; the name control
                    ' supplies its own original value. This case therefore also needs objControl
                    ' to be an MfpFaxSetting, checked by the same DirectCast as in GetControlType.
                    Dim UCtlAdminListFaxIdName As UCtlAdminListFaxIdName = DirectCast(objControl, MfpFaxSetting).ctlFaxIdName
                    strDefaultData = UCtlAdminListFaxIdName.GetOriginalValue()

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strDefaultData = objPermanantFax.Information.Tti

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strDefaultData = objPermanantFax.Information.Rti

                Case CConst.TypeAdminSetting.ctlDialType
                    strDefaultData = objPermanantFax.CircuitParameter.DialType

                Case CConst.TypeAdminSetting.ctlReceiveType
                    strDefaultData = objPermanantFax.CircuitParameter.ReceiveType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strDefaultData = objPermanantFax.CircuitParameter.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strDefaultData = objPermanantFax.CircuitParameter.NumberOfReDial

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strDefaultData = objPermanantFax.CircuitParameter.IntervalOfReDial

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    With objPermanantFax.CircuitParameter
                        ' テキストに設定するデータ作成
                        Dim UCtlAutoCircuitChange As UCtlAdminTelFax = DirectCast(objControl, MfpFaxSetting).ctlAutoCircuitChange
                        ' The auto circuit change item spans three stored values: the on/off flag,
                        ' the outer telephone's sound flag and its call time. The control's
                        ' CreateValueList combines them into the one string this case returns.
                        strDefaultData = UCtlAutoCircuitChange.CreateValueList(.IsAutoCircuitChange, .OuterTelephone.IsSound, .OuterTelephone.CallTime)
                    End With

                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    ' The answering device flag is turned into text with ToString, as is the sound
                    ' enable flag below, so both are returned in that text form.
                    strDefaultData = objPermanantFax.CircuitParameter.IsAnsweringDevice.ToString()

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strDefaultData = objPermanantFax.CircuitParameter.CircuitMonitorSound.IsEnable.ToString()

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strDefaultData = objPermanantFax.CircuitParameter.CircuitMonitorSound.Volume

            End Select

            objPermanantFax = Nothing

            Return strDefaultData
        End Function
#End Region

#Region "指定したパネルを表示状態する"
        ''' <summary>
        ''' 指定したパネルを表示状態する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            ' Only sets Visible to True on the one matching child. Nothing here hides the others,
            ' and an unmatched item type changes nothing.
            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    objCtlType.ctlFaxID.Visible = True

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    objCtlType.ctlFaxIdName.Visible = True

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    objCtlType.ctlTtiInfo.Visible = True

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    objCtlType.ctlRtiInfo.Visible = True

                Case CConst.TypeAdminSetting.ctlDialType
                    objCtlType.ctlDialType.Visible = True

                Case CConst.TypeAdminSetting.ctlReceiveType
                    objCtlType.ctlReceiveType.Visible = True

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    objCtlType.ctlNumberOfReceive.Visible = True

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

            objCtlType = Nothing

        End Sub
#End Region

#Region "画面データをオブジェクトに設定する"
        ''' <summary>
        ''' 画面データをオブジェクトに設定する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' All field mapping lives in the panel's GUIToObject; this wrapper only casts the
            ' control and forwards the setting object it was given.
            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)
            objCtlType.GUIToObject(objDeviceAdminSetting)

        End Sub
#End Region

#Region "コントロールを初期化する"
        ''' <summary>
        ''' コントロールを初期化する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, _
                                      ByVal objDevice As DataObjectV40.CDevice)
            ' Every child below gets the panel's ToolTip1, the same parameter info and
            ' DoDispValueOnSpread.Yes. The item-specific parts are the definition item from
            ' GetDefineItem and, for the list controls, the item list built by Utility.CAdmin.
            Dim objCtlType As MfpFaxSetting = GetControlType(objControl)

            ' 各コントロール初期化
            objCtlType.ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), _
                                            UserComponent.PsaInputText.ControlType.FAX_ID, _
                                            objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                            CConst.DoDispValueOnSpread.Yes)

            ' The sender name control is initialised without a definition item or input type from
            ' this class.
            objCtlType.ctlFaxIdName.InitControl(objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objCtlType.ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), _
                                              Utility.CAdmin.GetTtiInfoItemList(), objCtlType.ToolTip1, _
                                              objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objCtlType.ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), _
                                              Utility.CAdmin.GetRtiInfoItemList(), objCtlType.ToolTip1, _
                                              objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The dial type list is the only item list here that is built from objDevice.
            objCtlType.ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), _
                                               Utility.CAdmin.GetDialTypeItemList(objDevice), objCtlType.ToolTip1, _
                                               objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objCtlType.ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), _
                                                  Utility.CAdmin.GetReceiveTypeItemList(), objCtlType.ToolTip1, _
                                                  objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' Passing objDevice makes GetDefineItem set this item's Max from the device's fax
            ' market area before returning it. When objDevice is Nothing, no Max is assigned.
            objCtlType.ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), _
                                                      UserComponent.PsaInputText.ControlType.TEXT, _
                                                      objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                      CConst.DoDispValueOnSpread.Yes)

            ' The redial count is handled the same way. The other items call GetDefineItem without
            ' a device, so no Max is set for them.
            objCtlType.ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), _
                                                     UserComponent.PsaInputText.ControlType.TEXT, _
                                                     objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                     CConst.DoDispValueOnSpread.Yes)

            objCtlType.ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), _
                                                       UserComponent.PsaInputText.ControlType.TEXT, _
                                                       objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                       CConst.DoDispValueOnSpread.Yes)

            '2017/05/10 Add Start No.14816
            objCtlType.ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), _
                                                        objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '2017/05/10 Add End No.14816

            objCtlType.ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objCtlType.ToolTip1, _
                                                      objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' Sound enable, like the answering device above, takes no definition item; its two
            ' states are labelled with the on and off messages from the parameter info.
            objCtlType.ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objCtlType.ToolTip1, _
                                                  objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objCtlType.ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), _
                                                  UserComponent.PsaInputText.ControlType.TEXT, _
                                                  objCtlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, _
                                                  CConst.DoDispValueOnSpread.Yes)

            objCtlType = Nothing

        End Sub
#End Region

#Region "定義情報を返す"
        ''' <summary>
        ''' 定義情報を返す
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <param name="objDevice">機器情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                                              Optional ByVal objDevice As DataObjectV40.CDevice = Nothing) As Define.Objects.Defines.Parameter.CDefineItem
            ' Every case reads from this one definition object. The two count cases also assign
            ' its Max before returning the item, so the Max the caller sees depends on the device
            ' passed in.
            Dim objDevicePermanentSetting_Fax As Define.Objects.DevicePermanentSetting.CFax = Define.Validater.DefDevicePermanentSetting_Fax

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return objDevicePermanentSetting_Fax.FaxID.ID

                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return objDevicePermanentSetting_Fax.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name

                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return objDevicePermanentSetting_Fax.Information.Tti

                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return objDevicePermanentSetting_Fax.Information.Rti

                Case CConst.TypeAdminSetting.ctlDialType
                    Return objDevicePermanentSetting_Fax.CircuitParameter.DialType

                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return objDevicePermanentSetting_Fax.CircuitParameter.ReceiveType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    ' 仕向け先に応じて設定値を切り替える
                    If (objDevice IsNot Nothing) Then
                        ' Only asked when a device is given; the market area it reports picks the
                        ' receive limit. For example, a device reporting EU gets an item carrying
                        ' Max "3", and one reporting France gets Max "2".
                        Dim objFaxMarketAreaType As DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType = objDevice.WhatIsMyFaxMarketArea()
                        ' France gets Max 2 and EU gets Max 3. Any other region gets the default
                        ' Max of 15.
                        Select Case objFaxMarketAreaType
                            Case DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType.France           ' フランス
                                objDevicePermanentSetting_Fax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2

                            Case DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType.EU               ' ヨーロッパ
                                objDevicePermanentSetting_Fax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3

                            Case Else
                                ' Unknown なら、それ以外なら
                                ' 既定の上限値に戻す。
                                objDevicePermanentSetting_Fax.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15

                        End Select
                    End If

                    ' The item is returned on every path of this case, including when objDevice is
                    ' Nothing and no Max was assigned by this call.
                    Return objDevicePermanentSetting_Fax.CircuitParameter.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    ' 仕向け先に応じて設定値を切り替える
                    If (objDevice IsNot Nothing) Then
                        ' Worked example: a device reporting France gets a redial Max of "2" here,
                        ' and its receive Max above is also "2". A device reporting EU gets redial
                        ' "2" but receive "3".
                        Dim objFaxMarketAreaType As DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType = objDevice.WhatIsMyFaxMarketArea()
                        ' EU, France and enum value 2 get a redial Max of 2, and enum values 4,
                        ' 14, 18 and 30 get a Max of 1. Any other region, including an unmatched
                        ' one, gets the default Max of 7.
                        Select Case objFaxMarketAreaType
                            ' ヨーロッパ、フランス
                            Case DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType.EU, _
                                 DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType.France, _
                                 CType(2, DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType)
                                objDevicePermanentSetting_Fax.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_2

                            Case CType(4, DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType), _
                                 CType(14, DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType), _
                                 CType(18, DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType), _
                                 CType(30, DataObjectV40.Device.Common.CEnumDefine.FaxMarketAreaType)
                                objDevicePermanentSetting_Fax.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_1

                            Case Else
                                objDevicePermanentSetting_Fax.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7

                        End Select
                    End If

                    ' As with the receive count, the item is returned whether or not a Max was
                    ' assigned in this call.
                    Return objDevicePermanentSetting_Fax.CircuitParameter.NumberOfReDial

                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return objDevicePermanentSetting_Fax.CircuitParameter.IntervalOfReDial

                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return objDevicePermanentSetting_Fax.CircuitParameter.AutoCircuitChange

                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return objDevicePermanentSetting_Fax.CircuitParameter.AnsweringDevice

                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return objDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.Enable

                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return objDevicePermanentSetting_Fax.CircuitParameter.CircuitMonitorSound.Volume

                Case Else
                    ' Any item type outside the fax list yields Nothing instead of a definition
                    ' item.
                    objDevicePermanentSetting_Fax = Nothing
                    Return Nothing

            End Select

        End Function
#End Region
    End Class
End Namespace
