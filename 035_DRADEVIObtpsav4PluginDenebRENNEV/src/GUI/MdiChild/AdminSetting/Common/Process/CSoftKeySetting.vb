' Connects the generic admin-setting handlers to the MfpSoftKeySetting panel, which holds six soft
' key controls, ctlSoftKey1 to ctlSoftKey6. Most public methods map a CConst.TypeAdminSetting
' value for one key to the matching control: they read its value or text, return it, or make it
' visible. GetDefaultData instead reads the original device settings, using list index N-1 for key
' N. InitControl first works out three device capability flags through IsVoice, IsOpenapiAppli and
' IsSlid, then fills all six controls with item lists built from them. GUIToObject hands the
' write-back of the whole panel to the panel itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Const.Device
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process
    Public Class CSoftKeySetting

#Region " メソッド "
        ''' <summary>コントロール変換</summary>
        ''' <param name="objControl">システムコントロール</param>
        ''' <returns>変換後コントロール</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpSoftKeySetting
            ' Every method here that uses the control depends on this cast to reach the six key
            ' controls; a control of another type throws InvalidCastException.
            Return CType(objControl, MfpSoftKeySetting)
        End Function
#End Region

#Region " 表示用データ取得 "
        ''' <summary>
        ''' Returns GetValue of the selected key control, so ctlSoftKey3 yields
        ''' objMfp.ctlSoftKey3.GetValue(); a type outside the six keys leaves the empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""
            Dim objMfp As MfpSoftKeySetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    strDisplayData = objMfp.ctlSoftKey1.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    strDisplayData = objMfp.ctlSoftKey2.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    strDisplayData = objMfp.ctlSoftKey3.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    strDisplayData = objMfp.ctlSoftKey4.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    strDisplayData = objMfp.ctlSoftKey5.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    strDisplayData = objMfp.ctlSoftKey6.GetValue()
            End Select
            objMfp = Nothing

            Return strDisplayData
        End Function
#End Region

#Region " 表示用データの値取得 "
        ''' <summary>
        ''' Reads GetText rather than GetValue, so for the same key this can differ from
        ''' GetDisplayData; a type outside the six keys again gives an empty string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""
            Dim objMfp As MfpSoftKeySetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    strDisplayValue = objMfp.ctlSoftKey1.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    strDisplayValue = objMfp.ctlSoftKey2.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    strDisplayValue = objMfp.ctlSoftKey3.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    strDisplayValue = objMfp.ctlSoftKey4.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    strDisplayValue = objMfp.ctlSoftKey5.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    strDisplayValue = objMfp.ctlSoftKey6.GetText()
            End Select
            objMfp = Nothing

            Return strDisplayValue
        End Function
#End Region

#Region " コントロールを取得 "
        ''' <summary>
        ''' Each matching case returns from inside the Select; only a type outside the six keys
        ''' reaches Case Else and the final Return Nothing.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfp As MfpSoftKeySetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    Return objMfp.ctlSoftKey1
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    Return objMfp.ctlSoftKey2
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    Return objMfp.ctlSoftKey3
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    Return objMfp.ctlSoftKey4
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    Return objMfp.ctlSoftKey5
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    Return objMfp.ctlSoftKey6
                Case Else
                    objMfp = Nothing
            End Select
            Return Nothing
        End Function
#End Region

#Region " デフォルト値セット "
        ''' <summary>
        ''' objControl is not used; the default comes from the original device settings. For key N
        ''' it returns SoftkeyList(N-1).Key as text, or that entry's ApplicationId when the key text
        ''' is "OpenapiAppliAndIws". Example: ctlSoftKey2 whose Key prints as that name returns
        ''' SoftkeyList(1).ApplicationId. SoftkeyList must hold at least six entries for
        ''' ctlSoftKey6, or the index fails. Any other type returns an empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            Dim strDefaultData As String = ""

            Dim objSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting = objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    ' The test is against the key's ToString text with a case-sensitive Equals, so
                    ' renaming that enum member would silently stop the ApplicationId path for all
                    ' six keys.
                    strDefaultData = objSetting.SoftkeyList(0).Key.ToString
                    If strDefaultData.Equals("OpenapiAppliAndIws") Then
                        Return objSetting.SoftkeyList(0).ApplicationId
                    End If
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    strDefaultData = objSetting.SoftkeyList(1).Key.ToString
                    If strDefaultData.Equals("OpenapiAppliAndIws") Then
                        Return objSetting.SoftkeyList(1).ApplicationId
                    End If
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    strDefaultData = objSetting.SoftkeyList(2).Key.ToString
                    If strDefaultData.Equals("OpenapiAppliAndIws") Then
                        Return objSetting.SoftkeyList(2).ApplicationId
                    End If
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    strDefaultData = objSetting.SoftkeyList(3).Key.ToString
                    If strDefaultData.Equals("OpenapiAppliAndIws") Then
                        Return objSetting.SoftkeyList(3).ApplicationId
                    End If
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    strDefaultData = objSetting.SoftkeyList(4).Key.ToString
                    If strDefaultData.Equals("OpenapiAppliAndIws") Then
                        Return objSetting.SoftkeyList(4).ApplicationId
                    End If
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    strDefaultData = objSetting.SoftkeyList(5).Key.ToString
                    If strDefaultData.Equals("OpenapiAppliAndIws") Then
                        Return objSetting.SoftkeyList(5).ApplicationId
                    End If
            End Select
            objSetting = Nothing

            Return strDefaultData
        End Function
#End Region

#Region " 対象のパネルを表示 "
        ''' <summary>
        ''' This only sets the chosen key to visible and never hides the others, so keys made
        ''' visible by earlier calls stay visible.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfp As MfpSoftKeySetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    objMfp.ctlSoftKey1.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    objMfp.ctlSoftKey2.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    objMfp.ctlSoftKey3.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    objMfp.ctlSoftKey4.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    objMfp.ctlSoftKey5.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    objMfp.ctlSoftKey6.Visible = True
            End Select
            objMfp = Nothing
        End Sub
#End Region

#Region " コントロール値をオブジェクトへセット "
        ''' <summary>
        ''' enmType plays no part here: the panel's own GUIToObject writes every key into the
        ''' settings object it is given in one call.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objMfp As MfpSoftKeySetting = GetControlType(objControl)
            objMfp.GUIToObject(objDeviceAdminSetting)
        End Sub
#End Region

#Region " コントロール初期化 "
        ''' <summary>
        ''' The three capability flags are computed before any control is touched, because each
        ''' key's item list depends on them.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
            'voice guidance 操作対象かを判断して処理を分岐
            Dim bIsVoice As Boolean = IsVoice(objDevice)

            'OP APP 項目を表示するか判断
            Dim bIsOpApp As Boolean = IsOpenapiAppli(objDevice)

            ' slide判断
            Dim bIsSlide As Boolean = IsSlid(objDevice)

            Dim objMfp As MfpSoftKeySetting = GetControlType(objControl)
            ' CAdmin.GetSoftKeyItemList is called once per key with the same arguments, so all six
            ' keys offer the same choices. OpenapiAppList(0).AppListName is read, so that list
            ' must have at least one entry even when bIsOpApp is False. All six controls share the
            ' panel's ToolTip1.
            objMfp.ctlSoftKey1.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bIsVoice, bIsOpApp, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, bIsSlide, objDevice), objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfp.ctlSoftKey2.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bIsVoice, bIsOpApp, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, bIsSlide, objDevice), objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfp.ctlSoftKey3.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bIsVoice, bIsOpApp, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, bIsSlide, objDevice), objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfp.ctlSoftKey4.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bIsVoice, bIsOpApp, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, bIsSlide, objDevice), objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfp.ctlSoftKey5.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bIsVoice, bIsOpApp, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, bIsSlide, objDevice), objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfp.ctlSoftKey6.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, bIsVoice, bIsOpApp, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, bIsSlide, objDevice), objMfp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfp = Nothing
        End Sub
        ''' <summary>
        ''' 音声案内を操作検査する
        ''' </summary>
        ''' <param name="objDevice">評価対象装置</param>
        ''' <returns>true:音声案内操作可能　false:対象外</returns>
        Private Shared Function IsVoice(ByVal objDevice As CDevice) As Boolean

            ' voice guidance 機能と拡張機能のvoice guidance
            Dim bIsVoice As Boolean = objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance And objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData

            ' Both the device's IsVoiceGuidance bit and the extension IsVoiceData flag must be
            ' True. VB's And on Booleans evaluates both operands, so both property chains are read
            ' every time.
            If bIsVoice Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' OpenApplicationの数をチェックする
        ''' </summary>
        ''' <param name="objDevice">評価対象装置</param>
        ''' <returns>0より大きい場合　true:OP APPメニュー表示　false:OP APPメニューは出さない</returns>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As CDevice) As Boolean

            ' openapple list設定数
            Dim iCount = objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count

            ' Any entry in OpenapiApplicationEntryList makes this True; an empty list gives False,
            ' which InitControl passes on as bIsOpApp. This counts a different list from the
            ' OpenapiAppList that InitControl indexes.
            If iCount > 0 Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' サポート機能にスライドの設定があるかチェックする
        ''' </summary>
        ''' <param name="objDevice">評価対象装置</param>
        ''' <returns>true:スライドメニュー表示　false:スライドはデフォルト設定とする</returns>
        Private Shared Function IsSlid(ByVal objDevice As CDevice) As Boolean

            ' サポート機能のスライドをチェック
            Dim bIsSlide = objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSlidePanel

            ' Returns the IsSlidePanel support flag unchanged.
            If bIsSlide Then
                Return True
            Else
                Return False
            End If
        End Function
#End Region

    End Class
End Namespace
