' Bridges generic admin-setting code and one S/MIME settings panel, which always arrives as a
' plain Control. Each public method first casts that control to MfpSmimeSetting through
' GetControlType, then uses a Select Case on the item type code to reach one of nine child
' controls. Through those controls it can read the stored value or the displayed text, return the
' control itself, or make it visible. GetDefaultData instead reads the values from a device
' settings object, and InitControl sets up every child control with item definitions that
' GetDefineItem looks up in Validater.DefDeviceInfoDetail_SMime. GUIToObject hands the write-back
' from the controls to the device object over to the panel.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.PSLibrary
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network


Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
    ''' <summary>
    ''' Holds no state: every member is Shared, and each call works only on the control and settings
    ''' object passed to it.
    ''' </summary>
    Public Class CSmimeSetting

#Region "共通関数"
        ''' <summary>
        ''' CType on a reference type raises InvalidCastException when objControl is some other kind
        ''' of control. If objControl is Nothing, the cast returns Nothing and the With blocks that
        ''' use it fail with NullReferenceException on their first member access.
        ''' </summary>
        Private Shared Function GetControlType(objControl As Control) As MfpSmimeSetting
            Return CType(objControl, MfpSmimeSetting)
        End Function
#End Region

#Region "GetDisplayData"
        ''' <summary>
        ''' 機器情報から各項目に対応するプロパティの設定値を返す
        ''' </summary>
        ''' <param name="objControl">表示するコントロール(MFPの機種に合わせて呼び出すクラスを切り替える)</param>
        ''' <param name="enmType">項目コード型番号</param>
        ''' <returns>設定値</returns>
        ''' <remarks>新規追加</remarks>
        Public Shared Function GetDisplayData(objControl As Control, enmType As CConst.TypeAdminSetting) As String
            ' Starts empty, so a type code that matches none of the nine cases below is returned
            ' as an empty string instead of raising an error.
            Dim strRet As String = ""

            ' The With target is evaluated once, so the cast happens a single time per call,
            ' whichever case is taken.
            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSmimeCondition
                        strRet = .ctlSmimeCondition.GetValue
                    Case CConst.TypeAdminSetting.ctlSmimeEnable
                        strRet = .ctlSmimeEnable.GetValue
                    Case CConst.TypeAdminSetting.ctlSmimeSignature
                        strRet = .ctlSmimeSignature.GetValue
                    Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                        strRet = .ctlSmimeSignatureMethod.GetValue
                    Case CConst.TypeAdminSetting.ctlSmimeEncryption
                        strRet = .ctlSmimeEncryption.GetValue

                    Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                        strRet = .ctlSmimeUntrustedMail.GetValue
                    Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                        strRet = .ctlSmimeAutomaticObtain.GetValue
                    Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                        strRet = .ctlSmimePrintInfomation.GetValue
                    Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                        strRet = .ctlSmimeCheckCertificate.GetValue

                End Select
            End With

            ' Gives the child control's GetValue result, which is the stored value and not the
            ' on-screen text that GetDisplayValue returns.
            Return strRet

        End Function

#End Region

#Region "GetDisplayValue"
        ''' <summary>
        ''' コントロールからテキストの表示値を返す（コンボなど単一コントロールのみ）
        ''' </summary>
        ''' <param name="objControl">表示するコントロール(MFPの機種に合わせて呼び出すクラスを切り替える)</param>
        ''' <param name="enmType">項目コード型番号</param>
        ''' <returns>テキストの表示値</returns>
        ''' <remarks>新規追加</remarks>
        Public Shared Function GetDisplayValue(objControl As Control, enmType As CConst.TypeAdminSetting) As String
            ' As in GetDisplayData, an unmatched type code leaves this empty string as the result.
            Dim strRet As String = ""

            ' Uses the same nine type codes as GetDisplayData, but each case calls GetText, so the
            ' result is what the user sees in the control. For example, ctlSmimeEncryption gives
            ' its visible caption here and its stored value from GetDisplayData.
            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSmimeCondition
                        strRet = .ctlSmimeCondition.GetText
                    Case CConst.TypeAdminSetting.ctlSmimeEnable
                        strRet = .ctlSmimeEnable.GetText
                    Case CConst.TypeAdminSetting.ctlSmimeSignature
                        strRet = .ctlSmimeSignature.GetText
                    Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                        strRet = .ctlSmimeSignatureMethod.GetText
                    Case CConst.TypeAdminSetting.ctlSmimeEncryption
                        strRet = .ctlSmimeEncryption.GetText
                    Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                        strRet = .ctlSmimeUntrustedMail.GetText
                    Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                        strRet = .ctlSmimeAutomaticObtain.GetText
                    Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                        strRet = .ctlSmimePrintInfomation.GetText
                    Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                        strRet = .ctlSmimeCheckCertificate.GetText
                End Select
            End With

            ' Returns the text of the one matching child control, or the empty string set above.
            Return strRet

        End Function
#End Region

#Region "GetControl"
        ''' <summary>
        ''' 指定タイプに対するコントロールを返す(現在、背景色を変更するために使用)
        ''' </summary>
        ''' <param name="objControl">表示するコントロール</param>
        ''' <param name="enmType">項目コード型番号</param>
        ''' <returns>コントロール</returns>
        Public Shared Function GetControl(objControl As Control, enmType As CConst.TypeAdminSetting) As Control

            ' Each case returns the child control directly, so the caller gets a reference to the
            ' live control inside the panel, not a copy of its state.
            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSmimeCondition
                        Return .ctlSmimeCondition
                    Case CConst.TypeAdminSetting.ctlSmimeEnable
                        Return .ctlSmimeEnable
                    Case CConst.TypeAdminSetting.ctlSmimeSignature
                        Return .ctlSmimeSignature
                    Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                        Return .ctlSmimeSignatureMethod
                    Case CConst.TypeAdminSetting.ctlSmimeEncryption
                        Return .ctlSmimeEncryption
                    Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                        Return .ctlSmimeUntrustedMail
                    Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                        Return .ctlSmimeAutomaticObtain
                    Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                        Return .ctlSmimePrintInfomation
                    Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                        Return .ctlSmimeCheckCertificate
                    ' The empty Case Else falls through to the Return Nothing below, so callers
                    ' must check for Nothing when they pass a type code outside the nine S/MIME
                    ' items.
                    Case Else
                End Select
            End With

            ' Reached only when no case returned, for example for the four certificate sub-item
            ' codes that only GetDefineItem handles.
            Return Nothing

        End Function
#End Region

#Region "GetDefaultData"
        ''' <summary>
        ''' 初期化時機器情報から各項目に対応するプロパティの設定値を返す
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">オリジナル機器情報</param>
        ''' <param name="enmType">項目コード型番号</param>
        ''' <returns>設定値</returns>
        ''' <remarks>新規追加</remarks>
        Public Shared Function GetDefaultData( _
            objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
            enmType As CConst.TypeAdminSetting, _
            objControl As Control _
        ) As String
            ' Stays empty for unmatched type codes, the same as in the display getters, so their
            ' results can be handled the same way.
            Dim strRet As String = ""
            ' Reads from the device settings object instead of from the panel's controls, so the
            ' result shows the stored setting whatever the user has edited. A Nothing settings
            ' object or NetworkSetting fails here.
            With objOriginalDeviceAdminSetting.NetworkSetting.Smime

                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSmimeCondition
                        ' Flag-style properties are turned into strings with ToString, while
                        ' Signature, SignatureMethod and Encryption are assigned as they are.
                        strRet = .IsCondition.ToString
                    Case CConst.TypeAdminSetting.ctlSmimeEnable
                        strRet = .IsEnable.ToString
                    Case CConst.TypeAdminSetting.ctlSmimeSignature
                        strRet = .Signature
                    Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                        strRet = .SignatureMethod
                    Case CConst.TypeAdminSetting.ctlSmimeEncryption
                        strRet = .Encryption
                    Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                        strRet = .IsUntrustedMail.ToString
                    Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                        strRet = .IsAutomaticObtain.ToString
                    Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                        strRet = .IsPrintInfomation.ToString
                    Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                        ' Only this case uses objControl. The certificate item has no single
                        ' stored property, so the panel's own CreateValueList combines the four
                        ' VerificationStrength flags into one string. For the other eight type
                        ' codes objControl is never cast or accessed.
                        strRet = GetControlType(objControl).ctlSmimeCheckCertificate.CreateValueList( _
                                .VerificationStrength.IsExpirationDate, _
                                .VerificationStrength.IsKeyDirections, _
                                .VerificationStrength.IsChain, _
                                .VerificationStrength.IsLapseConfirmation)

                End Select

            End With

            ' Returns the stored setting as a string, or the empty string when the type code is
            ' not an S/MIME item.
            Return strRet

        End Function

#End Region

#Region "VisibleTargetPanel"
        ''' <summary>
        ''' 指定の項目コードに関連するパネルを表示する
        ''' </summary>
        ''' <param name="objControl">表示するコントロール(MFPの機種に合わせて呼び出すクラスを切り替える)</param>
        ''' <param name="enmType">項目コード型番号</param>
        ''' <remarks>
        '''     <para>更新履歴</para>
        '''     <para>2008/11/13 自動生成</para>
        ''' </remarks>
        Public Shared Sub VisibleTargetPanel(objControl As Control, enmType As CConst.TypeAdminSetting)

            ' Only sets Visible to True for the matched control. No control is ever hidden here,
            ' so controls stay shown across repeated calls, and an unmatched code changes nothing.
            With GetControlType(objControl)
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSmimeCondition
                        .ctlSmimeCondition.Visible = True
                    Case CConst.TypeAdminSetting.ctlSmimeEnable
                        .ctlSmimeEnable.Visible = True
                    Case CConst.TypeAdminSetting.ctlSmimeSignature
                        .ctlSmimeSignature.Visible = True
                    Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                        .ctlSmimeSignatureMethod.Visible = True
                    Case CConst.TypeAdminSetting.ctlSmimeEncryption
                        .ctlSmimeEncryption.Visible = True
                    Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                        .ctlSmimeUntrustedMail.Visible = True
                    Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                        .ctlSmimeAutomaticObtain.Visible = True
                    Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                        .ctlSmimePrintInfomation.Visible = True
                    Case CConst.TypeAdminSetting.ctlSmimeCheckCertificate
                        .ctlSmimeCheckCertificate.Visible = True
                End Select
            End With

        End Sub
#End Region

#Region "GUIToObject呼び出し"
        ''' <summary>
        ''' Does no mapping itself. The panel's GUIToObject receives the settings object and does
        ''' the write-back, so the cast check in GetControlType is the only added behavior.
        ''' </summary>
        Public Shared Sub GUIToObject(objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
#End Region

#Region "InitControl呼び出し"
        ''' <summary>
        ''' Calls InitControl on all nine child controls in one pass. objDevice is used only by the
        ''' signature-method and encryption item lists, so those choices can differ from one device
        ''' to another.
        ''' </summary>
        Public Shared Sub InitControl( _
            objControl As Control, _
            objParameterInfo As CParameterInfo, _
            objDevice As CDevice _
        )

            With GetControlType(objControl)

                ' The condition control is the only one set up with the Enabled/Disabled messages,
                ' and the only one that is not passed ToolTip1.
                .ctlSmimeCondition.InitControl( _
                    GetDefineItem(CConst.TypeAdminSetting.ctlSmimeCondition), _
                    objParameterInfo.EnabledMessage, _
                    objParameterInfo.DisabledMessage, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

                ' On/off controls such as this one receive the On/Off message pair instead of an
                ' item definition.
                .ctlSmimeEnable.InitControl( _
                    objParameterInfo.OnMessage, _
                    objParameterInfo.OffMessage, _
                    .ToolTip1, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

                ' List controls receive a definition from GetDefineItem plus a list of choices
                ' from CAdmin. The signature list takes no argument, unlike the two
                ' device-dependent lists below.
                .ctlSmimeSignature.InitControl( _
                    GetDefineItem(CConst.TypeAdminSetting.ctlSmimeSignature), _
                    CAdmin.GetSmimeSignatureItemList(), _
                    .ToolTip1, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

                ' The signature-method choices come from objDevice, so a different device may be
                ' offered a different list.
                .ctlSmimeSignatureMethod.InitControl( _
                    GetDefineItem(CConst.TypeAdminSetting.ctlSmimeSignatureMethod), _
                    CAdmin.GetSmimeSignatureMethodItemList(objDevice), _
                    .ToolTip1, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

                .ctlSmimeEncryption.InitControl( _
                    GetDefineItem(CConst.TypeAdminSetting.ctlSmimeEncryption), _
                    CAdmin.GetSmimeEncryptionItemList(objDevice), _
                    .ToolTip1, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

                ' The untrusted-mail, automatic-obtain and print-information controls all share
                ' the ManageOn/ManageOff message pair.
                .ctlSmimeUntrustedMail.InitControl( _
                    objParameterInfo.ManageOnMessage, _
                    objParameterInfo.ManageOffMessage, _
                    .ToolTip1, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

                .ctlSmimeAutomaticObtain.InitControl( _
                    objParameterInfo.ManageOnMessage, _
                    objParameterInfo.ManageOffMessage, _
                    .ToolTip1, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

                .ctlSmimePrintInfomation.InitControl( _
                    objParameterInfo.ManageOnMessage, _
                    objParameterInfo.ManageOffMessage, _
                    .ToolTip1, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

                ' The certificate control is built from four separate definitions, one for each
                ' VerificationStrength flag. They are in the same order as the four flags that
                ' GetDefaultData passes to CreateValueList: expiration date, key directions,
                ' chain, lapse confirmation.
                .ctlSmimeCheckCertificate.InitControl( _
                    GetDefineItem(CConst.TypeAdminSetting.ctlSmimeExpirationDate), _
                    GetDefineItem(CConst.TypeAdminSetting.ctlSmimeKeyDirections), _
                    GetDefineItem(CConst.TypeAdminSetting.ctlSmimeChain), _
                    GetDefineItem(CConst.TypeAdminSetting.ctlSmimeLapseConfirmation), _
                    .ToolTip1, _
                    objParameterInfo, _
                    CConst.DoDispValueOnSpread.Yes _
                )

            End With

        End Sub
#End Region

#Region "機器情報から該当する項目定義を返す"
        ''' <summary>
        ''' 機器情報から該当する項目定義を返す
        ''' </summary>
        ''' <param name="enmType">定義タイプ</param>
        ''' <returns>項目定義</returns>
        ''' <remarks>
        '''     <para>更新履歴</para>
        '''     <para>2008/11/28 自動生成</para>
        '''     </remarks>
        Private Shared Function GetDefineItem(enmType As CConst.TypeAdminSetting) As CDefineItem

            ' Every definition comes from the shared Validater.DefDeviceInfoDetail_SMime object,
            ' so the controls and this lookup refer to the same definition instances.
            With Validater.DefDeviceInfoDetail_SMime

                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSmimeCondition
                        Return .Condition
                    Case CConst.TypeAdminSetting.ctlSmimeEnable
                        Return .Enable
                    Case CConst.TypeAdminSetting.ctlSmimeSignature
                        Return .Signature
                    Case CConst.TypeAdminSetting.ctlSmimeSignatureMethod
                        Return .SignatureMethod
                    Case CConst.TypeAdminSetting.ctlSmimeEncryption
                        Return .Encryption
                    Case CConst.TypeAdminSetting.ctlSmimeUntrustedMail
                        Return .UntrustedMail
                    Case CConst.TypeAdminSetting.ctlSmimeAutomaticObtain
                        Return .AutomaticObtain
                    Case CConst.TypeAdminSetting.ctlSmimePrintInfomation
                        Return .PrintInfomation
                    ' The next four codes point into the nested VerificationStrength definitions.
                    ' ctlSmimeCheckCertificate itself has no case here, so it falls to Case Else.
                    Case CConst.TypeAdminSetting.ctlSmimeExpirationDate
                        Return .VerificationStrength.ExpirationDate
                    Case CConst.TypeAdminSetting.ctlSmimeKeyDirections
                        Return .VerificationStrength.KeyDirections
                    Case CConst.TypeAdminSetting.ctlSmimeChain
                        Return .VerificationStrength.Chain
                    Case CConst.TypeAdminSetting.ctlSmimeLapseConfirmation
                        Return .VerificationStrength.LapseConfirmation
                    ' The empty Case Else falls through to Return Nothing.
                    Case Else
                End Select

            End With

            ' Reached for any code not matched above, including ctlSmimeCheckCertificate. The
            ' caller then receives Nothing as the definition.
            Return Nothing

        End Function
#End Region

    End Class
End Namespace
