' Maps each fax admin-setting item, identified by a CConst.TypeAdminSetting value, onto the
' matching child control of an MfpFaxSetting user control. Callers use it to read an item's value
' or text, fetch its control, show it, or fetch the value first read from the device. Most public
' methods cast the passed Control through GetControlType and then dispatch on the item with a
' Select Case, so an item outside the fourteen fax items yields an empty string, Nothing, or no
' action. InitControl gives each control its definition from GetDefineItem, where the receive and
' redial limits are set from the device's fax market area. GUIToObject leaves the writing of
' settings back to the user control itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent.PsaInputText
Namespace GUI.MdiChild.AdminSetting.Common.Process
''' <summary>
''' システム設定：Fax管理設定【MFP】の基本ユーザーコントロール操作
''' </summary>
''' <remarks></remarks>
Public Class CFaxSetting
    'DEF_Num_Redial
    Private Const DEF_NUMBEROFREDIAL_7 As String = "7"
    ''' <summary>
    ''' The redial limits are strings because GetDefineItem assigns them straight to the
    ''' definition's Max; the value 7 is used for any market area not named there.
    ''' </summary>
    Private Const DEF_NUMBEROFREDIAL_2 As String = "2"
    Private Const DEF_NUMBEROFREDIAL_1 As String = "1"
    'DEF_Num_Receive
    Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
    ''' <summary>
    ''' The receive limits work the same way as the redial limits above, with 15 used for any market
    ''' area not named in GetDefineItem.
    ''' </summary>
    Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
    Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

    ''' <summary>
    ''' システム設定：Fax管理設定【MFP】に変換
    ''' </summary>
    ''' <param name="objControl">変換対象のオブジェクト</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpFaxSetting
        ' CType throws InvalidCastException when the control is not an MfpFaxSetting, and a
        ' Nothing argument passes through and only fails when a member is read inside the caller's
        ' With block.
        Return CType(objControl, MfpFaxSetting)
    End Function

    ''' <summary>
    ''' 項目の情報取得
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="enmType">対象の項目</param>
    ''' <returns>項目の情報</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Stays empty when enmType is not one of the fax items, because the Select Case has no
        ' Case Else.
        Dim strResult As String = ""

        'Fax管理設定【MFP】に変換する
        With GetControlType(objControl)
            ' Each case reads the control's GetValue, while GetDisplayValue walks the same
            ' fourteen items but reads GetText instead, so the two methods differ only in which
            ' accessor they call.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strResult = .ctlFaxID.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strResult = .ctlFaxIdName.GetValue()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = .ctlTtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = .ctlRtiInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strResult = .ctlPrintReceiversName.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType
                    strResult = .ctlDialType.GetValue()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = .ctlReceiveType.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = .ctlNumberOfReceive.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = .ctlNumberOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = .ctlIntervalOfRedial.GetValue()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strResult = .ctlAutoCircuitChange.GetValue()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strResult = .ctlAnsweringDevice.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = .ctlSoundEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = .ctlSoundVolume.GetValue()
            End Select
        End With

        Return strResult
    End Function

    ''' <summary>
    ''' 項目の値取得を行う
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="enmType">対象の項目</param>
    ''' <returns>項目の値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' As in GetDisplayData, an item outside this screen leaves the result empty.
        Dim strResult As String = ""

        'Fax管理設定【MFP】に変換する
        With GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strResult = .ctlFaxID.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    strResult = .ctlFaxIdName.GetText()
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = .ctlTtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = .ctlRtiInfo.GetText()
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strResult = .ctlPrintReceiversName.GetText()
                Case CConst.TypeAdminSetting.ctlDialType
                    strResult = .ctlDialType.GetText()
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = .ctlReceiveType.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = .ctlNumberOfReceive.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = .ctlNumberOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = .ctlIntervalOfRedial.GetText()
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    strResult = .ctlAutoCircuitChange.GetText()
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    strResult = .ctlAnsweringDevice.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = .ctlSoundEnable.GetText()
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = .ctlSoundVolume.GetText()
            End Select
        End With

        Return strResult
    End Function

    ''' <summary>
    ''' 項目のコントロールを取得する
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="enmType">対象の項目</param>
    ''' <returns>取得するコントロール</returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        'Fax管理設定【MFP】に変換する
        With GetControlType(objControl)
            ' Returns the child control itself so callers can work with it directly, and any item
            ' outside this screen falls to Case Else and gives Nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    Return .ctlFaxID
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    Return .ctlFaxIdName
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    Return .ctlTtiInfo
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    Return .ctlRtiInfo
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    Return .ctlPrintReceiversName
                Case CConst.TypeAdminSetting.ctlDialType
                    Return .ctlDialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    Return .ctlReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    Return .ctlNumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    Return .ctlNumberOfRedial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    Return .ctlIntervalOfRedial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    Return .ctlAutoCircuitChange
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    Return .ctlAnsweringDevice
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    Return .ctlSoundEnable
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    Return .ctlSoundVolume
                Case Else
                    Return Nothing
            End Select
        End With
    End Function

    ''' <summary>
    ''' 装置から読込んだ項目のデフォルト値を取得する
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">初期の管理設定（装置から取込んだ時の管理設定）</param>
    ''' <param name="enmType">項目</param>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <returns>デフォルト値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        ' Unlike the display methods, this reads the setting captured from the device rather than
        ' the controls, so objOriginalDeviceAdminSetting must carry PermanentSetting.Fax, and
        ' objControl is only used for the fax ID name and automatic circuit change items.
        Dim strResult As String = ""

        '初期の管理設定エリアに変換
        With objOriginalDeviceAdminSetting.PermanentSetting.Fax
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    strResult = .FaxID.ID 'FaxIDは装置情報から裏で取得正しいValueで返す。
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    ' The fax ID name default comes from the original value held by its control,
                    ' not from the device setting used by the other cases.
                    strResult = GetControlType(objControl).ctlFaxIdName.GetOriginalValue
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    strResult = .Information.Tti
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    strResult = .Information.Rti
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    strResult = .Information.IsPrintReceiversName
                Case CConst.TypeAdminSetting.ctlDialType
                    ' From here on each default is read from CircuitParameter of the device's fax
                    ' setting.
                    strResult = .CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlReceiveType
                    strResult = .CircuitParameter.ReceiveType
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    strResult = .CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    strResult = .CircuitParameter.NumberOfReDial
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    strResult = .CircuitParameter.IntervalOfReDial
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    With .CircuitParameter
                        ' Three device values, the automatic change flag and the outer telephone's
                        ' sound flag and call time, are combined by the control's CreateValueList
                        ' into the single string this item uses.
                        strResult = GetControlType(objControl).ctlAutoCircuitChange.CreateValueList(.IsAutoCircuitChange, .OuterTelephone.IsSound, .OuterTelephone.CallTime)
                    End With
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    ' The answering device and monitor sound enable defaults are turned into text
                    ' with ToString, so they come back as the string form of the device value.
                    strResult = .CircuitParameter.IsAnsweringDevice.ToString
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    strResult = .CircuitParameter.CircuitMonitorSound.IsEnable.ToString 'ENABLE
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    strResult = .CircuitParameter.CircuitMonitorSound.Volume
            End Select
        End With

        Return strResult
    End Function

    ''' <summary>
    ''' 対象のユーザーコントロールを表示する
    ''' </summary>
    ''' <param name="objControl">使用対象のユーザーコントロール</param>
    ''' <param name="enmType">表示する項目</param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        ' Only ever shows a control, since nothing here sets Visible to False, and an item outside
        ' this screen changes nothing.
        With GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlFaxID
                    .ctlFaxID.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName
                    .ctlFaxIdName.Visible = True
                Case CConst.TypeAdminSetting.ctlTtiInfo
                    .ctlTtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlRtiInfo
                    .ctlRtiInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlPrintReceiversName
                    .ctlPrintReceiversName.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType
                    .ctlDialType.Visible = True
                Case CConst.TypeAdminSetting.ctlReceiveType
                    .ctlReceiveType.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive
                    .ctlNumberOfReceive.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfRedial
                    .ctlNumberOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                    .ctlIntervalOfRedial.Visible = True
                Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                    .ctlAutoCircuitChange.Visible = True
                Case CConst.TypeAdminSetting.ctlAnsweringDevice
                    .ctlAnsweringDevice.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable
                    .ctlSoundEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundVolume
                    .ctlSoundVolume.Visible = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' GUIの内容を管理設定に伝える(オーバーロード)
    ''' </summary>
    ''' <param name="objControl">管理設定機能のコントロール</param>
    ''' <param name="objDeviceAdminSetting">管理設定エリア</param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        ' The user control writes its own values into the setting, and because the parameter is
        ' ByRef the control may also replace the instance the caller holds.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

#Region "管理設定の値から画面を初期化するメソッドです。"
    ''' <summary>
    ''' 管理設定の値から画面を初期化するメソッドです。
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="objParameterInfo">パラメータ情報</param>
    ''' <param name="objDevice">機種情報</param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
        ' Every control shares the form's ToolTip1 and the same objParameterInfo, and each is
        ' given DoDispValueOnSpread.Yes.
        With GetControlType(objControl)
            ' Text-box items pass a ControlType, FaxIdTextBox here and NumberTextBox for the
            ' receive and redial counts, the redial interval and the volume, and each of them is
            ' created writable with IsReadOnly.No.
            .ctlFaxID.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxID), ControlType.FaxIdTextBox, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The fax ID name control is set up with only the tooltip, the parameter info and the
            ' display flag, with no definition item from GetDefineItem.
            .ctlFaxIdName.InitControl(.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' List items get their choices from CAdmin, and of these lists only the dial type list
            ' is built for the given device.
            .ctlTtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTtiInfo), CAdmin.GetTtiInfoItemList(), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlRtiInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRtiInfo), CAdmin.GetRtiInfoItemList(), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '管理機能ONの時：COMMON_TEXT_MANAGEMENT_ON
            '管理機能OFFの時：COMMON_TEXT_MANAGEMENT_OFF
            .ctlPrintReceiversName.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlDialType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType), CAdmin.GetDialTypeItemList(objDevice), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlReceiveType.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlReceiveType), CAdmin.GetReceiveTypeItemList(), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Passing objDevice makes GetDefineItem set the receive limit from the device's fax
            ' market area before the control is set up, and the redial count on the next line
            ' works the same way; without a device the definition's existing Max is used.
            .ctlNumberOfReceive.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive, objDevice), ControlType.NumberTextBox, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            .ctlNumberOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfRedial, objDevice), ControlType.NumberTextBox, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            .ctlIntervalOfRedial.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIntervalOfRedial), ControlType.NumberTextBox, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            .ctlAutoCircuitChange.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAutoCircuitChange), .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '管理機能ONの時：COMMON_TEXT_MANAGEMENT_ON
            '管理機能OFFの時：COMMON_TEXT_MANAGEMENT_OFF
            .ctlAnsweringDevice.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Like the answering device item above, the monitor sound switch shows the parameter
            ' info's manage on and manage off messages for its two states.
            .ctlSoundEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            .ctlSoundVolume.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSoundVolume), ControlType.NumberTextBox, .ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
        End With
    End Sub

    ''' <summary>
    ''' 項目名称とタイプから、定義情報インスタンスを返却する
    ''' </summary>
    ''' <param name="enmType">FAX管理設定の項目</param>
    ''' <param name="objDevice">機種情報インスタンス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As CDevice = Nothing) As CDefineItem
        ' objDefine holds the fax section of the definition data. The receive and redial cases
        ' write Max onto it before returning, so if this property hands back the same instance
        ' each time, a later call without a device returns the Max left by the last call that had
        ' one.
        Dim objDefine As DevicePermanentSetting.CFax = Define.DefDevicePermanentSetting_Fax

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlFaxID
                Return objDefine.FaxID.ID
            Case CConst.TypeAdminSetting.ctlFaxIdName
                Return objDefine.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name
            Case CConst.TypeAdminSetting.ctlTtiInfo
                Return objDefine.Information.Tti
            Case CConst.TypeAdminSetting.ctlRtiInfo
                Return objDefine.Information.Rti
            Case CConst.TypeAdminSetting.ctlPrintReceiversName
                Return objDefine.Information.PrintReceiversName
            Case CConst.TypeAdminSetting.ctlDialType
                Return objDefine.CircuitParameter.DialType
            Case CConst.TypeAdminSetting.ctlReceiveType
                Return objDefine.CircuitParameter.ReceiveType
            Case CConst.TypeAdminSetting.ctlNumberOfReceive
                ' With no device the Max already on the definition is returned unchanged. For
                ' example, an MA_ME device gets a receive limit of "3", an MA_CL device "2" and
                ' a region not listed "15".
                If objDevice IsNot Nothing Then
                    ' The device is only asked for its fax market area in the two count cases, and
                    ' the chosen constant replaces whatever Max the definition held.
                    Select Case objDevice.WhatIsMyFaxMarketArea
                        Case CEnumDefine.FaxMarketAreaType.MA_ME
                            objDefine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                        Case CEnumDefine.FaxMarketAreaType.MA_CL
                            objDefine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                        Case Else
                            objDefine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                    End Select
                End If
                Return objDefine.CircuitParameter.NumberOfReceive
            Case CConst.TypeAdminSetting.ctlNumberOfRedial
                ' As with the receive count, a missing device leaves the redial Max as the
                ' definition already holds it.
                If objDevice IsNot Nothing Then
                    Select Case objDevice.WhatIsMyFaxMarketArea
                        ' Example: MA_NA, MA_CL and MA_ME allow up to "2" redials, and MA_GE,
                        ' MA_FI, MA_AU and MA_KA allow up to "1". Other regions get the default
                        ' of "7".
                        Case CEnumDefine.FaxMarketAreaType.MA_NA, CEnumDefine.FaxMarketAreaType.MA_CL, CEnumDefine.FaxMarketAreaType.MA_ME
                            objDefine.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_2

                        Case CEnumDefine.FaxMarketAreaType.MA_GE, CEnumDefine.FaxMarketAreaType.MA_FI,
                         CEnumDefine.FaxMarketAreaType.MA_AU, CEnumDefine.FaxMarketAreaType.MA_KA

                            objDefine.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_1

                        Case Else
                            objDefine.CircuitParameter.NumberOfReDial.Max = DEF_NUMBEROFREDIAL_7
                    End Select
                End If
                Return objDefine.CircuitParameter.NumberOfReDial
            Case CConst.TypeAdminSetting.ctlIntervalOfRedial
                Return objDefine.CircuitParameter.IntervalOfReDial
            Case CConst.TypeAdminSetting.ctlAutoCircuitChange
                Return objDefine.CircuitParameter.AutoCircuitChange
            Case CConst.TypeAdminSetting.ctlAnsweringDevice
                Return objDefine.CircuitParameter.AnsweringDevice
            Case CConst.TypeAdminSetting.ctlSoundEnable
                Return objDefine.CircuitParameter.CircuitMonitorSound.Enable
            Case CConst.TypeAdminSetting.ctlSoundVolume
                Return objDefine.CircuitParameter.CircuitMonitorSound.Volume
            Case Else
                ' Items that do not belong to the fax screen return Nothing, and clearing
                ' objDefine only drops this local reference.
                objDefine = Nothing
                Return Nothing
        End Select
    End Function
#End Region

End Class
End Namespace
