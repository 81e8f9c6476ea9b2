' Two classes of Shared helpers tie CConst.TypeAdminSetting items to the child controls on the
' WebDAV and Web Services admin-setting panels, one class per panel. Each public method first
' casts the passed control to that panel's type with DirectCast. A Select Case then picks the
' child control or device-setting field for the requested item, and the method reads its value or
' text, returns the control, makes it visible, or builds its initial value from a
' CDeviceAdminSetting. InitControl prepares the child controls with definitions from GetDefineItem
' and the panel's shared tooltip, and GUIToObject lets the panel write its own edits back. An item
' that matches no case yields an empty string or Nothing, or changes nothing, and no state is kept
' between calls.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

#End Region

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

#Region " CWebDavSetting "

    ''' <summary>
    ''' [機能説明]    : WebDAV 設定画面の処理
    ''' [変更履歴]
    '''     日付      変更内容
    '''    2014/02/19 新規作成 0.1
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWebDavSetting

#Region " Private Method "

        ''' <summary>
        ''' [機能説明]    : コントロールの型を取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpWebDavSetting
            ' DirectCast does no conversion, so passing any control that is not an
            ' MfpWebDavSetting throws InvalidCastException here, before any Select Case runs;
            ' every public method below depends on this cast.
            Return DirectCast(objControl, MfpWebDavSetting)
        End Function

#End Region

#Region " Public Method "

        ''' <summary>
        ''' [機能説明]    : 指定種別の表示データを取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            ' Starts empty so that an item from another panel, which matches no case below, comes
            ' back as "" rather than Nothing.
            Dim strData As String = ""
            ' If objControl is Nothing, the cast passes Nothing through and the first member
            ' access in a matched case throws NullReferenceException.
            Dim ctlMfpSetting As MfpWebDavSetting = GetControlType(objControl)

            ' Each case reads the child control's GetValue; GetDisplayValue below uses the same
            ' item-to-control mapping but calls GetText, so callers choose between the two by
            ' method.
            Select Case (enmType)
                'WebDAV ページ：有効/無効
                Case CConst.TypeAdminSetting.ctlWebDavEnable
                    ' Only this one item is read per call, so a caller that needs all six values
                    ' calls this method once per item.
                    strData = ctlMfpSetting.ctlWebDavEnable.GetValue()

                    'プロキシ-アドレス-ホスト名
                Case CConst.TypeAdminSetting.ctlWebDavHost
                    strData = ctlMfpSetting.ctlWebDavHost.GetValue()

                    'プロキシ-アドレス-ポート番号
                Case CConst.TypeAdminSetting.ctlWebDavPort
                    strData = ctlMfpSetting.ctlWebDavPort.GetValue()

                    'プロキシ-認証-ユーザ名
                    ''パスワード有効は別データなので不要
                Case CConst.TypeAdminSetting.ctlWebDavUser
                    strData = ctlMfpSetting.ctlWebDavUser.GetValue()

                    'プロキシ-タイムアウト
                Case CConst.TypeAdminSetting.ctlWebDavTimeout
                    strData = ctlMfpSetting.ctlWebDavTimeout.GetValue()

                    '認証プロキシ文字コード形式：MfpWebDavCharSet
                Case CConst.TypeAdminSetting.ctlWebDavCharSet
                    strData = ctlMfpSetting.ctlWebDavCharSet.GetValue()

            End Select

            ' Clearing the local only drops this method's reference; the panel and its controls
            ' are untouched.
            ctlMfpSetting = Nothing

            ' For example, ctlWebDavPort returns whatever the port control's GetValue yields,
            ' while ctlWebServiceFriendlyName matches no case here and returns "".
            Return strData

        End Function

        ''' <summary>
        ''' [機能説明]    : 指定種別の表示値を取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String

            ' Empty default again covers items belonging to other panels or unlisted items.
            Dim strData As String = ""
            Dim ctlMfpSetting As MfpWebDavSetting = GetControlType(objControl)

            ' Same mapping as GetDisplayData, but each branch calls GetText instead of GetValue.
            Select Case (enmType)
                'WebDAV ページ：有効/無効
                Case CConst.TypeAdminSetting.ctlWebDavEnable
                    ' The enable control is initialised in InitControl with on and off messages
                    ' from the parameter info, and GetText reads that control's text rather than
                    ' its value.
                    strData = ctlMfpSetting.ctlWebDavEnable.GetText()

                    'プロキシ-アドレス-ホスト名
                Case CConst.TypeAdminSetting.ctlWebDavHost
                    strData = ctlMfpSetting.ctlWebDavHost.GetText()

                    'プロキシ-アドレス-ポート番号
                Case CConst.TypeAdminSetting.ctlWebDavPort
                    strData = ctlMfpSetting.ctlWebDavPort.GetText()

                    'プロキシ-認証-ユーザ名
                    ''パスワード有効は別データなので不要
                Case CConst.TypeAdminSetting.ctlWebDavUser
                    strData = ctlMfpSetting.ctlWebDavUser.GetText()

                    'プロキシ-タイムアウト
                Case CConst.TypeAdminSetting.ctlWebDavTimeout
                    strData = ctlMfpSetting.ctlWebDavTimeout.GetText()

                    '認証プロキシ文字コード形式：MfpWebDavCharSet
                Case CConst.TypeAdminSetting.ctlWebDavCharSet
                    strData = ctlMfpSetting.ctlWebDavCharSet.GetText()

            End Select

            ctlMfpSetting = Nothing

            Return strData

        End Function

        ''' <summary>
        ''' [機能説明]    : 指定種別のコントロールを取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

            ' The returned reference is the live child control, so changes a caller makes to it
            ' show on the panel.
            Dim ctlMfpSetting As MfpWebDavSetting = GetControlType(objControl)

            ' Each matching case returns straight out of the method, so the lines after End Select
            ' run only for unmatched items.
            Select Case enmType

                'WebDAV ページ：有効/無効
                Case CConst.TypeAdminSetting.ctlWebDavEnable
                    Return ctlMfpSetting.ctlWebDavEnable

                    'プロキシ-アドレス-ホスト名
                Case CConst.TypeAdminSetting.ctlWebDavHost
                    Return ctlMfpSetting.ctlWebDavHost

                    'プロキシ-アドレス-ポート番号
                Case CConst.TypeAdminSetting.ctlWebDavPort
                    Return ctlMfpSetting.ctlWebDavPort

                    'プロキシ-認証-ユーザ名
                    ''パスワード有効は別データなので不要
                Case CConst.TypeAdminSetting.ctlWebDavUser
                    Return ctlMfpSetting.ctlWebDavUser

                    'プロキシ-タイムアウト
                Case CConst.TypeAdminSetting.ctlWebDavTimeout
                    Return ctlMfpSetting.ctlWebDavTimeout

                    '認証プロキシ文字コード形式：MfpWebDavCharSet
                Case CConst.TypeAdminSetting.ctlWebDavCharSet
                    Return ctlMfpSetting.ctlWebDavCharSet

            End Select

            ' Reached only when enmType matched none of the six cases.
            ctlMfpSetting = Nothing

            ' Callers must handle Nothing for any item not on the WebDAV panel.
            Return Nothing

        End Function

        ''' <summary>
        ''' [機能説明]    : 指定種別の初期表示値を取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">[IN]  MFPの現在情報</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <param name="objControl">[IN]  初期表示対象のコントロール</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As System.Windows.Forms.Control) As String

            ' Stays "" for unmatched items, the same as the display getters, so the results of
            ' both can be compared item by item.
            Dim strData As String = ""
            ' Reads the device's current WebDAV settings from objOriginalDeviceAdminSetting; a
            ' Nothing argument or a Nothing NetworkSetting throws here for every item, matched or
            ' not.
            Dim objWebDavSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CWebDavSetting = objOriginalDeviceAdminSetting.NetworkSetting.WebDav

            Select Case (enmType)

                'WebDAV ページ：有効/無効
                Case CConst.TypeAdminSetting.ctlWebDavEnable
                    ' CStr on a Boolean gives "True" or "False", so an enabled device yields
                    ' "True".
                    strData = CStr(objWebDavSetting.IsEnable)

                    'プロキシ-アドレス-ホスト名
                Case CConst.TypeAdminSetting.ctlWebDavHost
                    ' Host, port and user name all come from the Proxy sub-object, so a Nothing
                    ' Proxy throws in those three cases but not in the enable, timeout or
                    ' character-set cases.
                    strData = objWebDavSetting.Proxy.ServerAddress

                    'プロキシ-アドレス-ポート番号
                Case CConst.TypeAdminSetting.ctlWebDavPort
                    strData = objWebDavSetting.Proxy.PortNo

                    'プロキシ-認証-ユーザ名
                    ''パスワード有効は別データなので不要
                Case CConst.TypeAdminSetting.ctlWebDavUser

                    ' Only the user item needs the panel control: its CreateValueList packs the
                    ' user name, the password-enabled flag and the password into the one string
                    ' this method returns, matching how that control holds its value.
                    strData = GetControlType(objControl).ctlWebDavUser.CreateValueList( _
                                    objWebDavSetting.Proxy.UserName, _
                                    objWebDavSetting.Proxy.IsPasswordEnable, _
                                    objWebDavSetting.Proxy.Password)

                    'プロキシ-タイムアウト
                Case CConst.TypeAdminSetting.ctlWebDavTimeout
                    ' Timeout is read from the WebDAV object itself, not from Proxy.
                    strData = objWebDavSetting.TimeOut

                    '認証プロキシ文字コード形式：MfpWebDavCharSet
                Case CConst.TypeAdminSetting.ctlWebDavCharSet
                    strData = objWebDavSetting.CertificationCharSet

            End Select

            ' Clears the local reference only; the device setting object is unchanged.
            objWebDavSetting = Nothing

            Return strData

        End Function

        ''' <summary>
        ''' [機能説明]    : 指定種別を表示する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            ' Only makes the requested child control visible; nothing here hides any control, so
            ' controls already shown stay shown.
            Dim ctlMfpSetting As MfpWebDavSetting = GetControlType(objControl)

            Select Case (enmType)
                'WebDAV ページ：有効/無効 行
                Case CConst.TypeAdminSetting.ctlWebDavEnable
                    ' Setting Visible to True on a child still leaves it hidden on screen while
                    ' its parent panel is hidden.
                    ctlMfpSetting.ctlWebDavEnable.Visible = True

                    'プロキシ-アドレス-ホスト名 行
                Case CConst.TypeAdminSetting.ctlWebDavHost
                    ctlMfpSetting.ctlWebDavHost.Visible = True

                    'プロキシ-アドレス-ポート番号 行
                Case CConst.TypeAdminSetting.ctlWebDavPort
                    ctlMfpSetting.ctlWebDavPort.Visible = True

                    'プロキシ-認証-ユーザ名行
                    ''パスワード有効は別データなので不要
                Case CConst.TypeAdminSetting.ctlWebDavUser
                    ctlMfpSetting.ctlWebDavUser.Visible = True

                    'プロキシ-タイムアウト 行
                Case CConst.TypeAdminSetting.ctlWebDavTimeout
                    ctlMfpSetting.ctlWebDavTimeout.Visible = True

                    '認証プロキシ文字コード形式 行
                Case CConst.TypeAdminSetting.ctlWebDavCharSet
                    ctlMfpSetting.ctlWebDavCharSet.Visible = True

            End Select

            ' An unmatched item leaves every control's visibility as it was.
            ctlMfpSetting = Nothing

        End Sub

        ''' <summary>
        ''' [機能説明]    : コントロールの値をデータオブジェクトに設定します。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="objDeviceAdminSetting">[ref] MFP管理情報</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                      ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            ' The panel control does the copying itself; objDeviceAdminSetting is passed ByRef, so
            ' if the panel assigns a new object to it, the caller's variable receives that object.
            Call GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' [機能説明]    : 項目初期化
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">画面</param>
        ''' <param name="objParameterInfo">対象機種毎のパラメータ情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, _
                                      ByVal objParameterInfo As CParameterInfo)

            ' Every child control on the panel is initialised in one call, so this should run
            ' before any of the getters above read values or text.
            Dim ctlMfpSetting As MfpWebDavSetting = GetControlType(objControl)

            ' The enable control takes on and off captions from OnMessage and OffMessage, unlike
            ' the Web Services SSL control, which uses the Manage variants.
            ctlMfpSetting.ctlWebDavEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlMfpSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Timeout, host and port are set up the same way: a definition item from
            ' GetDefineItem, the NumText input type, the panel's ToolTip1, and IsReadOnly.No.
            ctlMfpSetting.ctlWebDavTimeout.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlWebDavTimeout), PsaInputText.ControlType.NumText, ctlMfpSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ctlMfpSetting.ctlWebDavHost.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlWebDavHost), PsaInputText.ControlType.NumText, ctlMfpSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ctlMfpSetting.ctlWebDavPort.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlWebDavPort), PsaInputText.ControlType.NumText, ctlMfpSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The user control takes two definitions, user name and password; ctlWebDavPassword
            ' appears only here and in GetDefineItem because the password has no control of its
            ' own.
            ctlMfpSetting.ctlWebDavUser.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlWebDavUser), _
                                                        GetDefineItem(CConst.TypeAdminSetting.ctlWebDavPassword), _
                                                        ctlMfpSetting.ToolTip1, objParameterInfo, _
                                                        CResource.GetResource("ListColumn_UserName", "", ""), _
                                                        CConst.DoDispValueOnSpread.Yes)

            ' The character-set control gets its list of choices from
            ' CAdmin.GetCertificationCharSetItemList.
            ctlMfpSetting.ctlWebDavCharSet.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlWebDavCharSet), CAdmin.GetCertificationCharSetItemList(), ctlMfpSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ctlMfpSetting = Nothing

        End Sub

#End Region

#Region " Private Method "

        ''' <summary>
        ''' [機能説明]    : 定義情報を取得する。（IsExistPanelを判定している場合はnullになる）
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            ' All WebDAV definitions come from one shared object on Define.Validater, and each
            ' case returns one member of it.
            Dim objDef As Define.Objects.DeviceInfoDetail.CWebDavSetting = Define.Validater.DefDeviceInfoDetail_WebDav

            ' Each case returns at once, so the two lines after End Select run only for unmatched
            ' items.
            Select Case enmType
                    'WebDAV ページ：有効/無効
                Case CConst.TypeAdminSetting.ctlWebDavEnable
                    Return objDef.Enable

                    'WebDAV ページ：タイムアウト：プロキシタイムアウト
                Case CConst.TypeAdminSetting.ctlWebDavTimeout
                    Return objDef.TimeOut

                    'プロキシ-アドレス-ホスト名
                Case CConst.TypeAdminSetting.ctlWebDavHost
                    Return objDef.Proxy.ServerAddress

                    'プロキシ-アドレス-ポート番号
                Case CConst.TypeAdminSetting.ctlWebDavPort
                    Return objDef.Proxy.PortNo

                    'プロキシ-認証-ユーザ名
                Case CConst.TypeAdminSetting.ctlWebDavUser
                    Return objDef.Proxy.UserName

                    'プロキシ-認証-パスワード
                Case CConst.TypeAdminSetting.ctlWebDavPassword
                    ' Password is the one item here with no child control, and InitControl pairs
                    ' it with the user-name definition.
                    Return objDef.Proxy.Password

                    '認証プロキシ文字コード形式：MfpWebDavCharSet
                Case CConst.TypeAdminSetting.ctlWebDavCharSet
                    Return objDef.CertificationCharSet

            End Select

            objDef = Nothing

            ' An unmatched item returns Nothing, which would then be passed to the control's
            ' InitControl.
            Return Nothing

        End Function

#End Region

    End Class

#End Region

#Region " CWebServiceSetting "

    ''' <summary>
    ''' [機能説明]    : Web Services 設定画面の処理
    ''' [変更履歴]
    '''     日付      変更内容
    '''    2014/02/19 新規作成 0.1
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWebServiceSetting

#Region " Private Method "

        ''' <summary>
        ''' [機能説明]    : コントロールの型を取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpWebServiceSetting
            ' Same DirectCast rule as the WebDAV class: any control that is not an
            ' MfpWebServiceSetting throws InvalidCastException.
            Return DirectCast(objControl, MfpWebServiceSetting)
        End Function

#End Region

#Region " Public Method "

        ''' <summary>
        ''' [機能説明]    : 指定種別の表示データを取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            ' Only the two Web Services items match, and every other item, including the WebDAV
            ' ones, returns "".
            Dim strData As String = ""
            Dim ctlMfpSetting As MfpWebServiceSetting = GetControlType(objControl)

            ' Reads GetValue for the matched control; GetDisplayValue uses the same two cases with
            ' GetText.
            Select Case (enmType)

                Case CConst.TypeAdminSetting.ctlWebServiceEnableSsl
                    ' Web Services SSL 有効/無効
                    strData = ctlMfpSetting.ctlWebServiceEnableSsl.GetValue()

                Case CConst.TypeAdminSetting.ctlWebServiceFriendlyName
                    ' Web Services 名称
                    strData = ctlMfpSetting.ctlWebServiceFriendlyName.GetValue()
            End Select

            ctlMfpSetting = Nothing

            Return strData

        End Function

        ''' <summary>
        ''' [機能説明]    : 指定種別の表示値を取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String

            ' Returns "" for every item except the two Web Services ones.
            Dim strData As String = ""
            Dim ctlMfpSetting As MfpWebServiceSetting = GetControlType(objControl)

            ' Same two cases as GetDisplayData, calling GetText instead of GetValue.
            Select Case (enmType)

                Case CConst.TypeAdminSetting.ctlWebServiceEnableSsl
                    ' Web Services SSL 有効/無効
                    strData = ctlMfpSetting.ctlWebServiceEnableSsl.GetText()

                Case CConst.TypeAdminSetting.ctlWebServiceFriendlyName
                    ' Web Services 名称
                    strData = ctlMfpSetting.ctlWebServiceFriendlyName.GetText()
            End Select

            ctlMfpSetting = Nothing

            Return strData

        End Function

        ''' <summary>
        ''' [機能説明]    : 指定種別のコントロールを取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

            ' The control returned is the panel's own child, not a copy.
            Dim ctlMfpSetting As MfpWebServiceSetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlWebServiceEnableSsl
                    ' Web Services SSL 有効/無効
                    Return ctlMfpSetting.ctlWebServiceEnableSsl

                Case CConst.TypeAdminSetting.ctlWebServiceFriendlyName
                    ' Web Services 名称
                    Return ctlMfpSetting.ctlWebServiceFriendlyName

            End Select

            ' Runs only when enmType is neither Web Services item, because both cases return
            ' directly.
            ctlMfpSetting = Nothing

            ' Callers get Nothing for items that are not on this panel.
            Return Nothing

        End Function

        ''' <summary>
        ''' [機能説明]    : 指定種別の初期表示値を取得する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">[IN]  MFPの現在情報</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <param name="objControl">[IN]  初期表示対象のコントロール</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As System.Windows.Forms.Control) As String

            ' Unlike the WebDAV class, this method never uses objControl, because neither item
            ' needs the panel to shape its value.
            Dim strData As String = ""

            ' The data sits one level deeper than for WebDAV, at
            ' NetworkSetting.WebService.WebService, and a Nothing anywhere on that path throws
            ' before the Select Case.
            With objOriginalDeviceAdminSetting.NetworkSetting.WebService.WebService
                Select Case (enmType)

                    ' CStr on the SSL flag gives "True" or "False", for example "False" when SSL
                    ' is off.
                    Case CConst.TypeAdminSetting.ctlWebServiceEnableSsl
                        ' Web Services SSL 有効/無効
                        strData = CStr(.IsEnableSsl)

                    ' The friendly name is returned as stored; if it is Nothing, the method
                    ' returns Nothing, not "".
                    Case CConst.TypeAdminSetting.ctlWebServiceFriendlyName
                        ' Web Services 名称
                        strData = .FriendlyName

                End Select
            End With

            ' No local is cleared here, because the With block holds the only reference and it
            ' ends at End With.
            Return strData

        End Function

        ''' <summary>
        ''' [機能説明]    : 指定種別を表示する。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            ' Makes one of the two controls visible; an unmatched item changes nothing.
            Dim ctlMfpSetting As MfpWebServiceSetting = GetControlType(objControl)

            Select Case (enmType)

                Case CConst.TypeAdminSetting.ctlWebServiceEnableSsl
                    ' Web Services SSL 有効/無効
                    ctlMfpSetting.ctlWebServiceEnableSsl.Visible = True

                Case CConst.TypeAdminSetting.ctlWebServiceFriendlyName
                    ' Web Services 名称
                    ctlMfpSetting.ctlWebServiceFriendlyName.Visible = True

            End Select

            ctlMfpSetting = Nothing

        End Sub

        ''' <summary>
        ''' [機能説明]    : コントロールの値をデータオブジェクトに設定します。
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  コントロール</param>
        ''' <param name="objDeviceAdminSetting">[ref] MFP管理情報</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                      ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            ' The panel copies its own values into the settings object; the ByRef parameter lets a
            ' replaced object reach the caller.
            Call GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' [機能説明]    : 項目初期化
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="objControl">[IN]  画面</param>
        ''' <param name="objParameterInfo">[IN]  対象機種毎のパラメータ情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, _
                                      ByVal objParameterInfo As CParameterInfo)

            ' Both controls are initialised together, and this should happen before their values
            ' are read.
            Dim ctlMfpSetting As MfpWebServiceSetting = GetControlType(objControl)

            ' The SSL control takes its captions from ManageOnMessage and ManageOffMessage rather
            ' than the OnMessage and OffMessage used by the WebDAV enable control.
            Call ctlMfpSetting.ctlWebServiceEnableSsl.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, ctlMfpSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' The friendly name is set up as an editable NumText input whose rules come from its
            ' definition item.
            Call ctlMfpSetting.ctlWebServiceFriendlyName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlWebServiceFriendlyName), PsaInputText.ControlType.NumText, ctlMfpSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ctlMfpSetting = Nothing

        End Sub

#End Region

#Region " Private Method "

        ''' <summary>
        ''' [機能説明]    : 定義情報を取得する。（IsExistPanelを判定している場合はnullになる）
        ''' [作成日時]    : 2014/02/19
        ''' </summary>
        ''' <param name="enmType">[IN]  データ種別</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            ' Reads the definitions straight from Define.Validater each time, with no local copy
            ' as in the WebDAV class.
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlWebServiceEnableSsl
                    ' Web Services SSL 有効/無効
                    Return Define.Validater.DefDeviceInfoDetail_WebService.WebService.EnableSsl

                ' The SSL definition above is never requested by InitControl, because the SSL
                ' control receives messages rather than a definition item; only the friendly-name
                ' definition is used there.
                Case CConst.TypeAdminSetting.ctlWebServiceFriendlyName
                    ' Web Services 名称
                    Return Define.Validater.DefDeviceInfoDetail_WebService.WebService.FriendlyName

            End Select

            ' Any other item, including the WebDAV ones, returns Nothing.
            Return Nothing

        End Function

#End Region

    End Class

#End Region

End Namespace
