' Two static helper classes route admin-setting requests from a generic Control to one concrete
' settings screen: CSoftKeySetting serves the soft-key screen and CPawerManageInfo the
' power-management screen. Every public method first casts the passed Control with the class's
' private GetControlType, so handing in the wrong screen raises InvalidCastException before any
' other work is done. In CSoftKeySetting, the six CConst.TypeAdminSetting members ctlSoftKey1 to
' ctlSoftKey6 map one-to-one onto the child controls of the same name and onto SoftkeyList indices
' 0 to 5. InitControl fills those child controls from device capabilities, the getters read them
' back, and GUIToObject hands the write-back to the screen itself. CPawerManageInfo exposes the
' same method set, but its functions return an empty string or Nothing and its subs do nothing
' beyond the cast.
Namespace GUI.MdiChild.AdminSetting.Common.Process

    ''' <summary>
    ''' OpenAPIサブメニュー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSoftKeySetting

        ''' <summary>
        ''' コントロールのキャスト変換
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpSoftKeySetting

            ' DirectCast accepts only a MfpSoftKeySetting or a subclass and throws
            ' InvalidCastException for anything else. Nothing passes through unchanged, so a null
            ' control surfaces later as a NullReferenceException at the first member access.
            Return DirectCast(objControl, MfpSoftKeySetting)

        End Function

        ''' <summary>
        ''' 指定されたコントロールの値を取得する（I/Fデータ）
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' The empty string is what the caller receives when enmType is not one of the six
            ' soft-key members, because the Select below has no Case Else.
            Dim strMethodValue As String = ""
            Dim objCntrl As MfpSoftKeySetting = GetControlType(objControl)

            ' Each enum member selects the child control with the same number. For example,
            ' ctlSoftKey4 reads objCntrl.ctlSoftKey4. Calling GetValue here, rather than GetText,
            ' is the only difference from GetDisplayValue.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    strMethodValue = objCntrl.ctlSoftKey1.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    strMethodValue = objCntrl.ctlSoftKey2.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    strMethodValue = objCntrl.ctlSoftKey3.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    strMethodValue = objCntrl.ctlSoftKey4.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    strMethodValue = objCntrl.ctlSoftKey5.GetValue()
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    strMethodValue = objCntrl.ctlSoftKey6.GetValue()
            End Select

            ' Clearing the local variable only drops this method's reference; the screen and its
            ' child controls are left as they were.
            objCntrl = Nothing
            Return strMethodValue
        End Function

        ''' <summary>
        ''' 指定されたコントロールの値を取得する（GUIデータ）
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' As in GetDisplayData, the empty string is returned for any enmType outside the six
            ' soft-key members.
            Dim strMethodValue As String = ""
            Dim objCntrl As MfpSoftKeySetting = GetControlType(objControl)

            ' This uses the same mapping as GetDisplayData but reads each control through GetText,
            ' so the two methods can return different strings for the same key.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    strMethodValue = objCntrl.ctlSoftKey1.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    strMethodValue = objCntrl.ctlSoftKey2.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    strMethodValue = objCntrl.ctlSoftKey3.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    strMethodValue = objCntrl.ctlSoftKey4.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    strMethodValue = objCntrl.ctlSoftKey5.GetText()
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    strMethodValue = objCntrl.ctlSoftKey6.GetText()
            End Select

            objCntrl = Nothing
            Return strMethodValue

        End Function

        ''' <summary>
        ''' 指定コントロールを取得する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

            ' Returning the child control itself, not its value, lets the caller act on it
            ' directly, for example to set focus or read its state.
            Dim objCntrl As MfpSoftKeySetting = GetControlType(objControl)

            ' Each Return exits the function straight from its Case, so none of the matched
            ' branches reaches the cleanup in Case Else.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    Return objCntrl.ctlSoftKey1
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    Return objCntrl.ctlSoftKey2
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    Return objCntrl.ctlSoftKey3
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    Return objCntrl.ctlSoftKey4
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    Return objCntrl.ctlSoftKey5
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    Return objCntrl.ctlSoftKey6

                ' Any enmType outside ctlSoftKey1 to ctlSoftKey6 yields Nothing, so callers must
                ' check for it before using the result.
                Case Else
                    objCntrl = Nothing
                    Return Nothing

            End Select

        End Function

        ''' <summary>
        ''' 初期値取得
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting _
                                              , ByVal enmType As CConst.TypeAdminSetting _
                                              , ByVal objControl As Control) As String
            ' StrDisp holds the text form of the slot's Key and becomes the result unless the key
            ' is the OpenAPI application kind. It stays empty for enum values outside the six soft
            ' keys.
            Dim StrDisp As String = ""

            ' The value comes from the original device setting, not from the screen, and
            ' objControl is not read. Each key number N reads SoftkeyList(N-1), so the list needs
            ' at least six entries, or ctlSoftKey6 raises an index error.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    'ソフト1
                    StrDisp = objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(0).Key.ToString()
                    ' A worked example: for ctlSoftKey1, if SoftkeyList(0).Key prints as
                    ' "OpenapiAppliAndIws", the ApplicationId of that slot is returned; any other
                    ' key returns its own text. The comparison is exact and case-sensitive.
                    If StrDisp.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(0).ApplicationId
                    End If
                    ' A Visual Basic Case never falls through into the next one, so Exit Select
                    ' only ends this branch early and changes nothing about which value is
                    ' returned.
                    Exit Select
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    'ソフト2
                    StrDisp = objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(1).Key.ToString()
                    If StrDisp.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(1).ApplicationId
                    End If
                    Exit Select
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    'ソフト3
                    StrDisp = objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(2).Key.ToString()
                    If StrDisp.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(2).ApplicationId
                    End If
                    Exit Select
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    'ソフト4
                    StrDisp = objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(3).Key.ToString()
                    If StrDisp.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(3).ApplicationId
                    End If
                    Exit Select
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    'ソフト5
                    StrDisp = objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(4).Key.ToString()
                    If StrDisp.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(4).ApplicationId
                    End If
                    Exit Select
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    'ソフト6
                    StrDisp = objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(5).Key.ToString()
                    If StrDisp.Equals("OpenapiAppliAndIws") Then
                        Return objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(5).ApplicationId
                    End If
                    Exit Select
            End Select

            ' This is reached for every non-OpenAPI key and for an unmatched enmType, in which
            ' case it is the empty string.
            Return StrDisp

        End Function

        ''' <summary>
        ''' アクティブ設定タブを決定する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

            ' Only the chosen control is made visible; the others keep their current Visible
            ' state. Calling this for several keys in turn therefore leaves all of them shown.
            Dim objCntrl As MfpSoftKeySetting = GetControlType(objControl)

            ' An enmType outside the six soft-key members changes no control.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSoftKey1
                    objCntrl.ctlSoftKey1.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey2
                    objCntrl.ctlSoftKey2.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey3
                    objCntrl.ctlSoftKey3.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey4
                    objCntrl.ctlSoftKey4.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey5
                    objCntrl.ctlSoftKey5.Visible = True
                Case CConst.TypeAdminSetting.ctlSoftKey6
                    objCntrl.ctlSoftKey6.Visible = True
            End Select

            objCntrl = Nothing
        End Sub

        ''' <summary>
        ''' 履歴/変更ログの要素をオブジェクト（機器）に変換する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)

            ' The actual copy of control values into objDeviceAdminSetting is done by the screen's
            ' own GUIToObject. The ByRef argument is passed straight through, so any replacement
            ' the screen makes reaches this method's caller.
            Dim objCntrl As MfpSoftKeySetting = GetControlType(objControl)

            ' コントロール値を機器オブジェクトにセット
            objCntrl.GUIToObject(objDeviceAdminSetting)

        End Sub

        '2013/05/31 Add Start
        ''' <summary>
        ''' コントロールの初期化機能
        ''' </summary>
        ''' <param name="objControl">操作対象のコントロール</param>
        ''' <param name="objParameterInfo">機器情報</param>
        ''' <param name="objDevice">デバイス機器</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV613.CDevice)
            '音声ガイダンスがあるかの判定処理
            Dim IsVoiceFlag As Boolean = IsVoice(objDevice)
            'Openapiアプリがあるか判定
            Dim OpenapiAppFlag As Boolean = IsOpenapiAppli(objDevice)
            'Slidがあるかの判定処理
            Dim SlidFlag As Boolean = IsSlid(objDevice)

            ' The three flags above are computed once and reused for all six keys. IsVoice is True
            ' only when both the voice-guidance function bit and the extension-function voice-data
            ' flag are set. IsOpenapiAppli and IsSlid are explained in their own bodies. Each key
            ' therefore receives an item list built from identical arguments, including the
            ' web-browser bit and the name of the first OpenAPI app-list entry.
            Dim objCntrl As MfpSoftKeySetting = GetControlType(objControl)

            'ファンクションとスタックを反映する
            '                                Webブラウザー   キーファンクションボイス　openapi　    Slid　　                   Openapi一覧
            objCntrl.ctlSoftKey1.InitControl(Nothing, _
                                             Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                                               IsVoiceFlag, _
                                                                               OpenapiAppFlag, _
                                                                               objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                                               SlidFlag, objDevice), _
                                             objCntrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' GetSoftKeyItemList is called again for this key with the same arguments as for key
            ' 1, so the six keys offer the same choices. Every call passes Nothing as the first
            ' argument, shares the screen's ToolTip1, and uses DoDispValueOnSpread.Yes.
            objCntrl.ctlSoftKey2.InitControl(Nothing, _
                                             Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                                               IsVoiceFlag, _
                                                                               OpenapiAppFlag, _
                                                                               objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                                               SlidFlag, objDevice), _
                                             objCntrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCntrl.ctlSoftKey3.InitControl(Nothing, _
                                             Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                                               IsVoiceFlag, _
                                                                               OpenapiAppFlag, _
                                                                               objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                                               SlidFlag, objDevice), _
                                             objCntrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCntrl.ctlSoftKey4.InitControl(Nothing, _
                                             Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                                               IsVoiceFlag, _
                                                                               OpenapiAppFlag, _
                                                                               objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                                               SlidFlag, objDevice), _
                                             objCntrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCntrl.ctlSoftKey5.InitControl(Nothing, _
                                             Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                                               IsVoiceFlag, _
                                                                               OpenapiAppFlag, _
                                                                               objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                                               SlidFlag, objDevice), _
                                             objCntrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCntrl.ctlSoftKey6.InitControl(Nothing, _
                                             Utility.CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                                                               IsVoiceFlag, _
                                                                               OpenapiAppFlag, _
                                                                               objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                                               SlidFlag, objDevice), _
                                             objCntrl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)


            ' This releases only the local reference; the initialised controls stay owned by the
            ' screen.
            objCntrl = Nothing

        End Sub
        '2013/05/31 Add End

        Private Shared Function IsVoice(ByVal objDevice As DataObjectV613.CDevice) As Boolean
            '                                           VoiceGuidanceの判定処理                                  ExtensionFunction
            If objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance And objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData Then
                '両方がTrueの場合Trueを返す
                Return True
            Else
                '上以外の場合Falseを返す
                Return False
            End If
        End Function
        '2013/06/09追加
        Private Shared Function IsOpenapiAppli(ByVal objDevice As DataObjectV613.CDevice) As Boolean
            ' A device with at least one entry in OpenapiApplicationEntryList counts as having
            ' OpenAPI applications. An empty list gives False, which is passed as OpenapiAppFlag
            ' to every key's item list.
            If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count > 0 Then
                '上記がTrueの場合Trueを返す
                Return True
            Else
                '上以外の場合Falseを返す
                Return False
            End If

        End Function
        'End Add
        '2013/08/05 Add Start
        Private Shared Function IsSlid(ByVal objDevice As DataObjectV613.CDevice) As Boolean
            ' The result is simply the device's IsSlidePanel support flag; the If/Else only turns
            ' it into an explicit True or False.
            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSlidePanel Then
                '上記がTrueの場合Trueを返す
                Return True
            Else
                '上以外の場合Falseを返す
                Return False
            End If

        End Function
        '2013/08/05 Add End

    End Class

    ''' <summary>
    ''' 電源制御
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPawerManageInfo

#Region "Private Shared関数"

        ''' <summary>
        ''' コントロールのキャスト変換
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpPawerManageInfo

            ' This has the same cast rule as the soft-key helper: any control that is not a
            ' MfpPawerManageInfo throws InvalidCastException here, which is the only check every
            ' method of this class performs.
            Return DirectCast(objControl, MfpPawerManageInfo)

        End Function

#End Region

        ''' <summary>
        ''' 指定されたコントロールの値を取得する（I/Fデータ）
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' For every enmType the result is the empty string; the cast on the next line still
            ' throws if objControl is the wrong screen.
            Dim strMethodValue As String = ""
            Dim objCntrl As MfpPawerManageInfo = GetControlType(objControl)


            Return strMethodValue
        End Function

        ''' <summary>
        ''' 指定されたコントロールの値を取得する（GUIデータ）
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' As in GetDisplayData of this class, the result is the empty string for every enmType
            ' once the cast succeeds.
            Dim strMethodValue As String = ""
            Dim objCntrl As MfpPawerManageInfo = GetControlType(objControl)


            Return strMethodValue
        End Function

        ''' <summary>
        ''' 指定コントロールを取得する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

            ' After the cast, every enmType returns Nothing, so callers get the same result as the
            ' soft-key helper's unmatched case.
            Dim objCntrl As MfpPawerManageInfo = GetControlType(objControl)
            Return Nothing
        End Function

        ''' <summary>
        ''' 初期値取得
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting _
                                              , ByVal enmType As CConst.TypeAdminSetting _
                                              , ByVal objControl As Control) As String
            ' No value is read from objOriginalDeviceAdminSetting; every call returns the empty
            ' string.
            Dim StrDisp As String = ""

            Return StrDisp

        End Function

        ''' <summary>
        ''' アクティブ設定タブを決定する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

            ' Apart from the cast, no control's visibility is changed for any enmType.
            Dim objCntrl As MfpPawerManageInfo = GetControlType(objControl)

        End Sub

        ''' <summary>
        ''' 履歴/変更ログの要素をオブジェクト（機器）に変換する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)


        End Sub

        ''' <summary>
        ''' コントロールの初期化機能
        ''' </summary>
        ''' <param name="objControl">操作対象のコントロール</param>
        ''' <param name="objParameterInfo">機器情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            ' Apart from the cast, no control on the power-management screen is initialised here.
            Dim objCntrl As MfpPawerManageInfo = GetControlType(objControl)

        End Sub

#Region "Privateメソッド"

        ''' <summary>
        ''' 設定項目のデータをデフォルトデータを持つ定義オブジェクトから取得する
        ''' </summary>
        ''' <param name="enmType">設定内容定義</param>
        ''' <returns>設定内容の定義オブジェクト</returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem

            ' The result is Nothing for every enmType, so any caller must handle a null definition
            ' object.
            Return Nothing

        End Function

#End Region

    End Class

End Namespace
