' Reads, displays, defaults and initializes the fax send-authentication items on an MfpSendAuth
' screen, keyed by a CConst.TypeAdminSetting item value. Every public method casts the passed
' Control through GetControlType first, so callers must pass that screen type. Current values come
' from the controls, and defaults come from FunctionInfo in the original admin setting.
' GUIToObject leaves writing back to the screen. InitControl sets up the password control as
' on/off code text and the two input-twice controls as on/off choices.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
    Public Class CSendAuth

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
        As MdiChild.AdminSetting.Fax.MfpSendAuth
            ' CType throws InvalidCastException when the control is not an MfpSendAuth. A Nothing
            ' control yields Nothing, and the failure then comes at the caller's first member
            ' access.
            Return CType(objControl, MdiChild.AdminSetting.Fax.MfpSendAuth)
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

            ' Item types outside the three send-auth items return this empty string.
            Dim strRet As String = ""
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    strRet = objCtlType.ctlAdminSendAuthPassword.GetValue
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    strRet = objCtlType.ctlInputTwiceSend.GetValue
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    strRet = objCtlType.ctlInputTwiceRegistration.GetValue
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

            ' Uses GetText, the on-screen text, where GetDisplayData uses GetValue. Unmatched
            ' types return an empty string.
            Dim strRet As String = ""
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    strRet = objCtlType.ctlAdminSendAuthPassword.GetText
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    strRet = objCtlType.ctlInputTwiceSend.GetText
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    strRet = objCtlType.ctlInputTwiceRegistration.GetText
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
            ' Returns the control itself so the caller can act on it directly.
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    Return objCtlType.ctlAdminSendAuthPassword
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    Return objCtlType.ctlInputTwiceSend
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    Return objCtlType.ctlInputTwiceRegistration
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
            ' Defaults are read from the original admin setting's fax FunctionInfo, not from the
            ' controls.
            Dim objFaxPermanentFunction As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxPermanentFunction = _
            objOriginalDeviceAdminSetting.PermanentSetting.Fax.FunctionInfo

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    ' The password default is one string built by the control's CreateValueList
                    ' from three inputs: the destination-display-check flag, the send-auth enable
                    ' flag and the password. The result has the same form the control itself
                    ' produces.
                    strRet = GetControlType(objControl).ctlAdminSendAuthPassword.CreateValueList(objFaxPermanentFunction.IsDisplayDestinationCheck, objFaxPermanentFunction.SendAuthPassword.IsEnable, objFaxPermanentFunction.SendAuthPassword.Password)
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    ' CStr on a Boolean gives "True" or "False". Unlike the multi-line sound item,
                    ' nothing here is lowercased, so the control's GetValue must produce the same
                    ' case for a comparison to match.
                    strRet = CStr(objFaxPermanentFunction.IsInputTwiceSend)
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    strRet = CStr(objFaxPermanentFunction.IsInputTwiceRegistration)
            End Select

            objFaxPermanentFunction = Nothing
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

            ' Only makes the matching control visible. It hides nothing, and unknown item types do
            ' nothing.
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    objCtlType.ctlAdminSendAuthPassword.Visible = True
                Case CConst.TypeAdminSetting.ctlInputTwiceSend
                    objCtlType.ctlInputTwiceSend.Visible = True
                Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                    objCtlType.ctlInputTwiceRegistration.Visible = True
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

            ' Copying screen values into the setting is left entirely to the screen's GUIToObject.
            ' The setting is passed ByRef, so that method may replace the object itself.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        '-----------------------------------------------------------------
        'タイトル  ：InitControl
        '機能      ：コントロールの初期化
        '返り値    ：なし
        '引数      ：objControl：コントロールオブジェクト
        '          ：objParameterInfo：パラメータ情報
        'その他    ：なし
        '-----------------------------------------------------------------
        Public Shared Sub InitControl( _
            ByVal objControl As System.Windows.Forms.Control, _
            ByVal objParameterInfo As CParameterInfo)

            ' The password control gets no definition item, the on/off number-code text type and
            ' the On/Off messages. The two input-twice controls use the On/Off messages as their
            ' two choices.
            Dim objCtlType As MdiChild.AdminSetting.Fax.MfpSendAuth = GetControlType(objControl)

            '-- Send Auth By Admin code
            objCtlType.ctlAdminSendAuthPassword.InitControl(Nothing, UserComponent.PsaInputText.ControlType.OnOffNumberCodeText, objCtlType.ToolTip1, objParameterInfo, objParameterInfo.OnMessage, objParameterInfo.OffMessage)
            '-- Input twice on send
            objCtlType.ctlInputTwiceSend.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            '-- Input twice on registration
            objCtlType.ctlInputTwiceRegistration.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objCtlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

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

            ' Of the items here, only the admin send-auth password has a definition entry, the
            ' Bind item. Every other type returns Nothing.
            Dim objFaxFunctionInfo As Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxFunctionInfo = Define.Validater.DefDevicePermanentSetting_Fax.FunctionInfo
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                    Return objFaxFunctionInfo.Bind
                Case Else
                    objFaxFunctionInfo = Nothing
                    Return Nothing
            End Select

        End Function
#End Region

    End Class
End Namespace
