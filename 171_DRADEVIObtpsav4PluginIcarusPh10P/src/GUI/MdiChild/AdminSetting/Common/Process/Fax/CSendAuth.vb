' Connects the generic admin-setting screen to the fax send-authentication panel, which has three
' items: the admin send-auth password and the two "input twice" flags for sending and for
' registration. Every public method casts the given Control to MfpSendAuth and picks one child by
' the CConst.TypeAdminSetting value. They read its value or text, return it, make it visible, or
' compute its default from a CDeviceAdminSetting. InitControl builds the three children from
' Parameter.xml messages and must precede the readers. GUIToObject lets the panel write all three
' back.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
''' <summary>
''' Holds no state. Every method works on the MfpSendAuth instance passed in or on the fax
''' FunctionInfo objects.
''' </summary>
Public Class CSendAuth

#Region " ADC & FAX私的メソッド(企画No.13) "
    ''' <summary> コントロールをキャストする </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <returns>キャストしたMFPコントロール</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpSendAuth
        ' DirectCast accepts only an MfpSendAuth, and any other control type raises
        ' InvalidCastException. Nothing passes through and fails on first use.
        Return DirectCast(objControl, MfpSendAuth)
    End Function
#End Region

#Region " ADC & FAX共有メソッド(企画No.13) "
    ''' <summary> オブジェクトの値を返す </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <returns>取得したオブジェクトの値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' Stays empty for any item outside the three send-auth cases, because the Select has no
        ' Case Else.
        Dim strRev As String = ""
        Dim objMfpSendAuth As MfpSendAuth = GetControlType(objControl) '操作対象のコントール

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                strRev = objMfpSendAuth.ctlAdminSendAuthPassword.GetValue()
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                strRev = objMfpSendAuth.ctlInputTwiceSend.GetValue()
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                strRev = objMfpSendAuth.ctlInputTwiceRegistration.GetValue()

        End Select

        objMfpSendAuth = Nothing
        Return strRev
    End Function

    ''' <summary> デバッグ用の表示文字を返す </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <returns>表示項目名</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strRev As String = ""
        Dim objMfpSendAuth As MfpSendAuth = GetControlType(objControl) '操作対象のコントール

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                strRev = objMfpSendAuth.ctlAdminSendAuthPassword.GetText()
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                strRev = objMfpSendAuth.ctlInputTwiceSend.GetText()
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                strRev = objMfpSendAuth.ctlInputTwiceRegistration.GetText()

        End Select

        objMfpSendAuth = Nothing
        Return strRev
    End Function

    ''' <summary> コントロールを返す </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <returns>取得したコントロール</returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        ' Returns one of the three child controls, or Nothing through Case Else for any other
        ' item.
        Dim objMfpSendAuth As MfpSendAuth = GetControlType(objControl) '操作対象のコントール

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                Return objMfpSendAuth.ctlAdminSendAuthPassword
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                Return objMfpSendAuth.ctlInputTwiceSend
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                Return objMfpSendAuth.ctlInputTwiceRegistration

            Case Else
                objMfpSendAuth = Nothing
                Return Nothing
        End Select
    End Function

    ''' <summary> 対象項目のデフォルトデータを取得する </summary>
    ''' <param name="objOriginalDeviceAdminSetting">デフォルトの値を取得する設定データ</param>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <param name="objControl">操作中の機能コントロール(ColorMode処理(部品)による表示値の制御が必要な場合のみ指定)</param>
    ''' <returns>対象項目のデフォルト値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, _
                                          ByVal objControl As Control) As String
        Dim strRev As String = ""
        ' FunctionInfo is read before the Select, so a missing Fax part fails for every item,
        ' including ones that return "".
        Dim objPermanentFunction As CFaxPermanentFunction = objOriginalDeviceAdminSetting.PermanentSetting.Fax.FunctionInfo

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                ' objControl is cast only here. The password default needs the panel's control to
                ' combine three stored fields. For the two flags the argument is never touched and
                ' may be Nothing.
                Dim objMfpSendAuth As MfpSendAuth = GetControlType(objControl)
                ' CreateValueList on the password control merges the destination-check flag, the
                ' enable flag and the password into the single string the control compares
                ' against. The argument order matters to that method.
                strRev = objMfpSendAuth.ctlAdminSendAuthPassword.CreateValueList(objPermanentFunction.IsDisplayDestinationCheck, _
                                                                                objPermanentFunction.SendAuthPassword.IsEnable, _
                                                                                objPermanentFunction.SendAuthPassword.Password)
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                ' The flag is assigned straight into a String, so the default text is whatever the
                ' flag converts to, not lowercased as in some other panels.
                strRev = objPermanentFunction.IsInputTwiceSend
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                strRev = objPermanentFunction.IsInputTwiceRegistration

        End Select

        objPermanentFunction = Nothing
        Return strRev
    End Function

    ''' <summary> 操作対象のパネルを表示する </summary>
    ''' <param name="objControl">表示要求された機能コントロール</param>
    ''' <param name="enmType">処理対象の管理者設定項目</param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        ' Only turns the chosen child on. Hiding the others is left to the caller.
        Dim objMfpSendAuth As MfpSendAuth = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                objMfpSendAuth.ctlAdminSendAuthPassword.Visible = True
            Case CConst.TypeAdminSetting.ctlInputTwiceSend
                objMfpSendAuth.ctlInputTwiceSend.Visible = True
            Case CConst.TypeAdminSetting.ctlInputTwiceRegistration
                objMfpSendAuth.ctlInputTwiceRegistration.Visible = True

        End Select
        objMfpSendAuth = Nothing
    End Sub


    ''' <summary> コントロールの値をオブジェクトに反映 </summary>
    ''' <param name="objControl">取得したオブジェクトの値</param>
    ''' <param name="objDeviceAdminSetting">機種別AdminSetting</param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        Dim objMfpSendAuth As MfpSendAuth = GetControlType(objControl) '操作対象のコントール
        ' The panel copies its own children into the setting, and the ByRef argument is passed on
        ' unchanged.
        objMfpSendAuth.GUIToObject(objDeviceAdminSetting)
        objMfpSendAuth = Nothing
    End Sub


    ''' <summary> コントロールの初期化 </summary>
    ''' <param name="objControl">操作対象のコントロール</param>
    ''' <param name="objParameterInfo">Parameter.xmlより取得した静的設定情報</param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objMfpSendAuth As MfpSendAuth = GetControlType(objControl) '操作対象のコントール

        ' The password child gets Nothing as its define item and a Contains_of_Combo_of_Numric
        ' input type, plus the on/off messages for its enable part.
        objMfpSendAuth.ctlAdminSendAuthPassword.InitControl(Nothing, _
                                                              PsaInputText.ControlType.Contains_of_Combo_of_Numric _
                                                              , objMfpSendAuth.ToolTip1, objParameterInfo, _
                                                              objParameterInfo.OnMessage, objParameterInfo.OffMessage)

        ' Both flag children are plain on/off selectors labelled with the OnMessage and OffMessage
        ' texts, and both show their value on the spread.
        objMfpSendAuth.ctlInputTwiceSend.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage,
                                                    objMfpSendAuth.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objMfpSendAuth.ctlInputTwiceRegistration.InitControl(objParameterInfo.OnMessage, _
                                                    objParameterInfo.OffMessage, objMfpSendAuth.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

        objMfpSendAuth = Nothing
    End Sub

    ''' <summary> ADC用Defineデータを返す </summary>
    ''' <param name="enmType">管理者設定項目</param>
    ''' <param name="objDevice">機種情報</param>
    ''' <returns>取得したDefineデータ</returns>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
                                                Optional ByVal objDevice As CDevice = Nothing) As CDefineItem
        ' Reads the shared Validater fax FunctionInfo define. Only the password item has an entry,
        ' its Bind define.
        Dim objFm As Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxFunctionInfo = Define.Validater.DefDevicePermanentSetting_Fax.FunctionInfo

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlAdminSendAuthPassword
                Return objFm.Bind

            ' Both input-twice flags and any foreign item end here and yield Nothing.
            Case Else
                objFm = Nothing
                Return Nothing
        End Select

    End Function


#End Region
End Class
End Namespace
