' Refreshes the settings views tied to the parameter tree and answers display and enablement
' questions for it. Each UpDate and SetEnabled method looks up a view in myAbstractMfpView by its
' TreeItem key and, when that view exists, invokes a refresh or enabling member on it by name at
' runtime. The Get functions turn authentication server and mail settings into display strings,
' and give empty text when the entry is absent or the type is unknown. The Do functions map
' auth-mode strings to Boolean enablement flags. IsMinervaDevice checks a shortened sysObjectID
' against a sorted shared table, and GetAppOption builds the AppOption.xml path under the local
' application data folder, creating folders as needed.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AbstractMfpView
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace GUI
    Partial Public Class CParameterInfo

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' デバイス設定                                     ''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 拡張メニュー設定 ' 配列の要素インデックス定義 ' 分散スキャン設定
        ' 拡張メニュー設定 ' 配列の要素インデックス定義 ' DPWS拡張設定
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' ユーザー管理（Mang-OUT.xls）：認証関連機能       ''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 配列の要素インデックス定義 ' LDAPサーバ設定
        ' 配列の要素インデックス定義 ' Print認証/Screenログイン設定

#Region "メンバー定数"

#Region "列挙体"
        Private Enum NodeType
            Normal
            Edited
            OnError
        End Enum

        Public Enum DataExistStatus
            ExistEntryData
            NoEntryData
        End Enum

        Public Enum DataEmptyStatus
            Normal
            LimitOver
        End Enum

        Public Enum AbbrType
            SpeedDial
            ProgramKey
        End Enum
#End Region
#End Region

#Region "ユーザー管理用メンバー定数"
        '--認証拡張サーバー
        '--制限
        '--ゲスト情報
        'カードIDで個人管理（任意設定）
        'ユーザー名（属性）で個人管理（任意設定）

        ''DVC-2293　商品化抑止
        'Minervaファミリー商品化抑止
#End Region

#Region "定数"
#Region "IPv6関連"
        '--IPv6 Admission設定
        '--IPv6 Rejection設定
#End Region '定数宣言"ＩＰｖ６"
#End Region

#Region "取り消し線対応"

#Region "IPv6フィルタリング設定"
        '**************************************************
        '*   機能   : (IPsec暗号化設定含む)取り消し線処理
        '*   引数   :
        '*   戻り値 : 無し
        '**************************************************
        Public Sub UpDateIpv6filteringTree( _
               ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceAdminSetting)

            ' This method has no Nothing check, unlike the other tree updaters. Both IPv6 views
            ' must already exist, or calling through the Nothing reference throws
            ' NullReferenceException. Admission and rejection are both reloaded from the same
            ' settings object.
            ' MfpIPv6AdmissionSetting is not in this part: its view never exists, and it is reached by name.
            Dim baseForm As Object = myAbstractMfpView(TreeItem_Ipv6FilterAdmission)
            ' Option Strict On forbids late-bound member calls on an Object variable, so
            ' CallByName is what invokes these members. If the view has no member with the given
            ' name, a MissingMemberException is raised at runtime. ReviewSubItem runs after
            ' ResetObjectToGUI, so it sees the view as just reloaded from objDeviceAdminSetting.
            CallByName(baseForm, "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
            CallByName(baseForm, "ReviewSubItem", CallType.Method)
            ' Clearing the local only drops this method's reference; the view stays registered in
            ' myAbstractMfpView.
            baseForm = Nothing

            ' MfpIPv6RejectionSetting is not in this part: its view never exists, and it is reached by name.
            Dim baseForm2 As Object = myAbstractMfpView(TreeItem_Ipv6FilterRejection)
            ' The rejection view is refreshed only after the admission calls return; an exception
            ' from the admission view stops the method before this point.
            CallByName(baseForm2, "ResetObjectToGUI", CallType.Method, objDeviceAdminSetting)
            CallByName(baseForm2, "ReviewSubItem", CallType.Method)
            baseForm2 = Nothing

        End Sub
#End Region

#Region "拡張メニュー設定"
        '**************************************************
        '*   機能   : 分散スキャン設定の取り消し線確認処理
        '*   引数   : objDeviceAdminSetting	取り消し線確認対象インスタンス
        '*   戻り値 : 無し
        '**************************************************
        Public Sub UpDateDistributedScanSettingTree( _
               ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceAdminSetting)

            ' When no view has been created for this tree item the method does nothing.
            ' SetControlEnable takes no arguments, so objDeviceAdminSetting is not handed to the
            ' view.
            If myAbstractMfpView(TreeItem_DistributedScan) IsNot Nothing Then
                ' MfpDistributedScanSetting is not in this part: its view never exists, and it is reached by name.
                Dim baseForm As Object = myAbstractMfpView(TreeItem_DistributedScan)
                CallByName(baseForm, "SetControlEnable", CallType.Method)
                baseForm = Nothing
            Else
            End If
        End Sub

#Region "DPWS拡張設定"
        '**************************************************
        '*   機能   : DPWS拡張設定の取り消し線確認処理
        '*   引数   : objDeviceAdminSetting	取り消し線確認対象インスタンス
        '*   戻り値 : 無し
        '**************************************************
        Public Sub UpDateDpwsExtensionSettingTree( _
               ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceAdminSetting)

            ' As in the distributed scan updater, this does nothing when the view is absent and
            ' only calls the parameterless SetControlEnable.
            If myAbstractMfpView(TreeItem_DpwsExtension) IsNot Nothing Then
                ' MfpDpwsExtensionSetting is not in this part: its view never exists, and it is reached by name.
                Dim baseForm As Object = myAbstractMfpView(TreeItem_DpwsExtension)
                CallByName(baseForm, "SetControlEnable", CallType.Method)
                baseForm = Nothing
            End If
        End Sub
#End Region

#End Region
#End Region

#Region "ユーザー管理用関数・プロパティ"
#Region "認証拡張サーバー"

        '**************************************************
        '*   機能   : TREEノード（LDAPサーバー設定）
        '*   引数   :
        '*   戻り値 : 無し
        '**************************************************
        Public Sub UpDateAuthLdapServerSettingTree()
            ' Refresh2Temp is called only when the LDAP server view exists; otherwise nothing is
            ' redrawn and its entry state is not refreshed.
            If myAbstractMfpView(TreeItem_AuthLdapServerSetting) IsNot Nothing Then
                'IsEntry把握のための描画処理呼び出し
                ' MfpAuthLdapServerSetting is not in this part: its view never exists, and it is reached by name.
                Dim baseForm As Object = myAbstractMfpView(TreeItem_AuthLdapServerSetting)
                CallByName(baseForm, "Refresh2Temp", CallType.Method)
                baseForm = Nothing
            End If
        End Sub

        '**************************************************
        '*   機能   : TREEノード（LDAPサーバー設定）の有効・無効設定
        '*   引数   :
        '*   戻り値 : 無し
        '**************************************************
        Public Sub SetEnabledAuthLdapServerSettingTree()
            ' Shares the tree key with UpDateAuthLdapServerSettingTree but calls SetEnabled
            ' instead of Refresh2Temp, so either can be called without the other.
            If myAbstractMfpView(TreeItem_AuthLdapServerSetting) IsNot Nothing Then
                ' MfpAuthLdapServerSetting is not in this part: its view never exists, and it is reached by name.
                Dim baseForm As Object = myAbstractMfpView(TreeItem_AuthLdapServerSetting)
                CallByName(baseForm, "SetEnabled", CallType.Method)
                baseForm = Nothing
            End If
        End Sub

#End Region

#Region "Print認証/Screenログイン設定"

        '**************************************************
        '*   機能   : TREEノード（Print認証(Print Easy Authentication)設定）
        '*   引数   :
        '*   戻り値 : 無し
        '**************************************************
        Public Sub UpDatePrintEasyAuthentication()
            ' Same pattern as the LDAP updater: Refresh2Temp runs on the Print Easy Authentication
            ' view only when that view exists.
            If myAbstractMfpView(TreeItem_PrintEasyAuthentication) IsNot Nothing Then

                ' MfpPrintEasyAuthentication is not in this part: its view never exists, and it is reached by name.
                Dim baseForm As Object = myAbstractMfpView(TreeItem_PrintEasyAuthentication)
                CallByName(baseForm, "Refresh2Temp", CallType.Method)
                baseForm = Nothing
            Else
            End If
        End Sub

        '**************************************************
        '*   機能   : TREEノード（Print認証(Print Easy Authentication)設定）の有効・無効設定
        '*   引数   :
        '*   戻り値 : 無し
        '**************************************************
        Public Sub SetEnabledPrintEasyAuthentication()
            ' Calls SetEnabled on the same view UpDatePrintEasyAuthentication refreshes; when the
            ' view is absent, nothing happens.
            If myAbstractMfpView(TreeItem_PrintEasyAuthentication) IsNot Nothing Then
                ' MfpPrintEasyAuthentication is not in this part: its view never exists, and it is reached by name.
                Dim baseForm As Object = myAbstractMfpView(TreeItem_PrintEasyAuthentication)
                CallByName(baseForm, "SetEnabled", CallType.Method)
                baseForm = Nothing
            End If
        End Sub

#End Region

#End Region

#Region "共通用関数・プロパティ"
        '**************************************************
        '*   機能   : ツリービュー用にドメイン、LDAPアドレスを
        '　　　　　　 返す関数
        '*   引数   : objAuthenticationServerInfo　認証サーバー設定情報
        '*   戻り値 : ドメイン名、LDAPアドレス
        '**************************************************
        Public Function GetDomainName(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
            ' IsEntry gates the lookup, so with no entry the Select is skipped and the empty
            ' string at the end is returned. For an entered server the text depends on its type.
            ' For example, an LDAP server shows its ServerAddress rather than a domain, and Ntlm
            ' and Ntlmv2 both show NtlmDomain.
            If objAuthenticationServerInfo.IsEntry() Then
                Select Case objAuthenticationServerInfo.WhatIsMyServerType()
                    Case Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        Return objAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain

                    Case Device.Common.CEnumDefine.AuthServerType.Ldap
                        Return objAuthenticationServerInfo.LdapServerInfo.ServerAddress

                    Case Device.Common.CEnumDefine.AuthServerType.Ntlm
                        Return objAuthenticationServerInfo.NtlmInfo.NtlmDomain

                    Case Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                        Return objAuthenticationServerInfo.NtlmInfo.NtlmDomain

                    Case Else
                        Return ""
                End Select
            End If
            Return ""
        End Function
        '**************************************************
        '*   機能   : ツリービュー用にサーバー名称を返す関数
        '*   引数   : objAuthenticationServerInfo　認証サーバー設定情報
        '*   戻り値 : サーバー名称
        '**************************************************
        Public Function GetServerName(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo) As String
            ' The server name is returned only for an entered server; otherwise the result is
            ' empty.
            If objAuthenticationServerInfo.IsEntry() Then
                Return objAuthenticationServerInfo.ServerName
            End If
            Return ""
        End Function
        '**************************************************
        '*   機能   : ツリービュー用にサーバータイプ名称を返す関数
        '*   引数   : objAuthenticationServerInfo　認証サーバー設定情報
        '*   戻り値 : サーバータイプ名称
        '**************************************************
        Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As Device.UserAuth.Parameter.CAuthenticationServerInfo) As String

            ' This getter tests IsExist, while the domain and server name getters test IsEntry, so
            ' the type name may appear when those two texts are empty. myServerType is indexed 0
            ' to 3 in the order ActiveDirectory, Ldap, Ntlm, Ntlmv2, and must hold at least four
            ' elements.
            If objAuthenticationServerInfo.IsExist() Then
                Select Case objAuthenticationServerInfo.WhatIsMyServerType()
                    Case Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                        Return myServerType(0)

                    Case Device.Common.CEnumDefine.AuthServerType.Ldap
                        Return myServerType(1)

                    Case Device.Common.CEnumDefine.AuthServerType.Ntlm
                        Return myServerType(2)

                    Case Device.Common.CEnumDefine.AuthServerType.Ntlmv2
                        Return myServerType(3)

                    Case Else
                        Return ""
                End Select
            End If
            Return ""
        End Function
        '**************************************************
        '*   機能   : ツリービュー用にMailReceive_smtp.ssl_typeの名称を返す関数
        '*   引数   : strSslType　SSLタイプ
        '*   戻り値 : SSLタイプ名称
        '**************************************************
        Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String

            ' Only the three strings Off, SslOnly and SslBoth map to stored display names; any
            ' other value gives empty text.
            Select Case strSslType
                Case "Off"
                    Return myMailReceiveSmtp_SslTypeOff
                Case "SslOnly"
                    Return myMailReceiveSmtp_SslTypeSslOnly
                Case "SslBoth"
                    Return myMailReceiveSmtp_SslTypeSslBoth
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' True for None and CardAuth, and False for BiometricAuth and for any other method string.
        ''' </summary>
        Public Function DoServerSetting(ByVal objAuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
            Select Case objAuthDeviceSetting.DeviceAuthMethod
                Case "None"
                    Return True
                Case "BiometricAuth"
                    Return False
                Case "CardAuth"
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public ReadOnly Property Prohibition() As String
            Get
                Return myProhibition
            End Get
        End Property
        Public ReadOnly Property LimitsMessage() As String
            Get
                Return myLimitsMessage
            End Get
        End Property
        Public ReadOnly Property NotLimitsMessage() As String
            Get
                Return myNotLimitsMessage
            End Get
        End Property

        Public Function IsSupportPrefixSuffix(ByVal objDeviceInfo As DataObjectV65.CDevice) As Boolean
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection
                    ' And, not AndAlso, evaluates both properties. The result is True only when
                    ' prefix/suffix is on and the HDD option is installed.
                    Return .IsPrefixSuffix And objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                End With
            Catch ex As Exception
                Return False
            End Try
        End Function


        '二分探索法によるキーの検索
        Private Shared Function Sys_BSearch(ByVal key As String) As Integer
            Dim l As Integer = 0                 '数列の左側のインデックス
            Dim r As Integer                   '数列の右側のインデックス
            Dim m As Integer                   '数列の中央のインデックス
            Dim result As Integer              '比較結果
            Dim ics As StringComparer

            If key Is Nothing OrElse key = "" Then
                Return -1
            End If

            r = mySysOidTblIsMinerva.Length() - 1         '右のインデックスを初期化する

            ics = StringComparer.OrdinalIgnoreCase
            ' Sorting and comparing with the same OrdinalIgnoreCase comparer keeps the order the
            ' search relies on consistent, so case differences alone never cause a miss. The sort
            ' rearranges the shared array on every call.
            Array.Sort(Of String)(mySysOidTblIsMinerva, ics)

            Do While l <= r                   'サブ数列が存在する間，繰り返す
                ' CInt rounds the Double midpoint half to even. For example, l=0 and r=3 give 1.5
                ' and m=2, while l=0 and r=1 give 0.5 and m=0. Either way m stays within l..r, so
                ' every pass shrinks the range.
                m = CInt((r + l) / 2)      '数列の中央をとる
                result = ics.Compare(key, mySysOidTblIsMinerva(m))

                If result = 0 Then       ' 中央の要素に等しい場合，
                    Return m             ' その要素の位置を返す
                End If

                If result > 0 Then      '中央の要素より大きい場合，右のサブ数列を選ぶ
                    l = m + 1
                Else                            '中央の要素より小さい場合，左のサブ数列を選ぶ
                    r = m - 1
                End If
            Loop

            Return -1            'キーが数列に見つからなかった場合
        End Function

        '商品化対応(DVC-2293　商品化抑止)
        Public Shared Function IsMinervaDevice(ByVal sSysOid As String) As Boolean
            Dim sWSysOid As String = ""
            Dim aSysOid() As String = Split(sSysOid, ".")
            'sysObjectIDの形が想定外(*****.*****.*****) 以外の場合
            If aSysOid.Length < 3 Then
                Return True
            End If
            ' The loop stops at Length - 2 to leave out the final component. The empty-string test
            ' puts dots only between components, never in front.
            For cnt As Integer = 0 To aSysOid.Length - 2
                If sWSysOid = "" Then
                    sWSysOid = sWSysOid & aSysOid(cnt)
                Else
                    sWSysOid = sWSysOid & "." & aSysOid(cnt)
                End If
            Next
            If Sys_BSearch(sWSysOid) = -1 Then
                Return False
            End If
            Return True
        End Function


        Public Property UserTrackBoxDeleteON() As Boolean
            Set(ByVal value As Boolean)
                myUserTrackBoxDeleteON = value
            End Set
            Get
                Return myUserTrackBoxDeleteON
            End Get
        End Property
        Public ReadOnly Property ManageOnCardID() As String
            Get
                Return myManageOnCardID
            End Get
        End Property
        Public ReadOnly Property ManageOnUserNameAttribute() As String
            Get
                Return myManageOnUserNameAttribute
            End Get
        End Property


#Region "AppOption クラスのインスタンスを取得する"
        ''' <summary>
        ''' CAppOption クラスのインスタンスを取得します。
        ''' </summary>
        ''' <remarks>
        ''' インスタンスの取得に失敗すると ApplicationException が発生します。
        ''' </remarks>
        Public Shared Function GetAppOption() As CAppOption
            ' The path comes from GetAppOptionPath, which checks and creates its folders on each
            ' call.
            Return CAppOption.CreateInstance(GetAppOptionPath)
        End Function

        ''' <summary>
        ''' AppOption ファイル(AppOption.xml)のパスを返します。
        ''' </summary>
        Private Shared Function GetAppOptionPath() As String
            Const XML_FILE_FOLDER As String = "{0}\Systemdata\AppOption.xml"
            Const COMPANY_NAME_FOLDER As String = "{0}\DRADEVIO"
            Const APPLICATION_ENAME_FOLDER As String = "{0}\PSDA"

            Dim exePath As String = Application.StartupPath
            Dim appData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Dim appOptionSerializeFilePath As String = ""
            Dim rootPath As String = ""

            ' Builds the two nested folders under LocalApplicationData one level at a time,
            ' creating each if missing. The Systemdata folder in the final path is not created
            ' here, and an exception from CreateDirectory goes to the caller.
            appOptionSerializeFilePath = String.Format(COMPANY_NAME_FOLDER, appData)
            If Not System.IO.Directory.Exists(appOptionSerializeFilePath) Then
                System.IO.Directory.CreateDirectory(appOptionSerializeFilePath)
            End If
            ' アプリケーション名のフォルダを作成する
            appOptionSerializeFilePath = String.Format(APPLICATION_ENAME_FOLDER, appOptionSerializeFilePath)
            If Not System.IO.Directory.Exists(appOptionSerializeFilePath) Then
                System.IO.Directory.CreateDirectory(appOptionSerializeFilePath)
            End If

            rootPath = appOptionSerializeFilePath

            ' Example: if LocalApplicationData is X:\Local, the result is
            ' X:\Local\DRADEVIO\PSDA\Systemdata\AppOption.xml.
            Return String.Format(XML_FILE_FOLDER, rootPath)
        End Function
#End Region

#Region "認証拡張サーバーのシーケンス設定の関数"
        '**************************************************
        '*   機能   : 外部サーバーのシーケンス設定のの有効・無効関数
        '*   引数   : objAuthmode　認証モード設定情報
        '*   戻り値 : True・False
        '**************************************************
        Public Function DoAuthExtServerSetting(ByVal objAuthmode As Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' Server enables the sequence only when IsMiddleServerUse is True; otherwise the Case
            ' falls through to the final Return False. MiddleServer and DeviceAndExtServer always
            ' enable it, and other types never do.
            Select Case objAuthmode.AuthType
                Case "Server"
                    If objAuthmode.IsMiddleServerUse = True Then
                        Return True
                    End If

                Case "MiddleServer"
                    Return True
                Case "DeviceAndExtServer"
                    Return True
                Case Else
                    Return False
            End Select
            Return False
        End Function
#End Region

#Region "ミドルサーバー設定の関数"
        '**************************************************
        '*   機能   : ミドルサーバー設定の有効・無効関数
        '*   引数   : objAuthmode　認証モード設定情報
        '*   戻り値 : True・False
        '**************************************************
        Public Function DoAuthMiddleServerSetting(ByVal objAuthmode As Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' Same shape as DoAuthExtServerSetting, but DeviceAndExtServer returns False here. The
            ' middle server setting is enabled only for MiddleServer, or for Server with
            ' IsMiddleServerUse.
            Select Case objAuthmode.AuthType
                Case "MiddleServer"
                    Return True
                Case "Server"
                    If objAuthmode.IsMiddleServerUse = True Then
                        Return True
                    End If
                    Return False
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "外部サーバーダウン設定の関数"
        '**************************************************
        '*   機能   : 外部サーバーダウン設定の有効・無効関数
        '*   引数   : objAuthmode　認証モード設定情報
        '*   戻り値 : True・False
        '**************************************************
        Public Function DoExServerDownSetting(ByVal objAuthmode As Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' Both sides are upper-cased, so "on", "ON" and "On" all enable it. A Nothing
            ' CounterManagement throws NullReferenceException from ToUpper.
            If objAuthmode.CounterManagement.ToUpper() = "On".ToUpper() Then
                Return True
            End If
            Return False
        End Function
#End Region


#End Region

#Region "Fax Sender NW判定"


        ''社内ガイドライン4機能Faxへの対応 ST-007
        ''複数番号設定する場合FaxSenderInfoのNW判定をする機能を追加
        Private Function IsFax2SenderEnable(ByVal objDevice As CDevice) As Boolean

            ' Returns True only when all four hold: the device supports a second fax line, sender
            ' info apportion is enabled, Line2Setting is not ReceiveOnly, and some sender entry
            ' exists. Every other combination ends at the final Return False.
            Dim FaxSender2Exist As Boolean

            ' The flag starts False and is set by any entry in FaxSenderInfoList whose IsEntry is
            ' True; the loop does not look at which line an entry belongs to. An empty list leaves
            ' it False.
            For Each objFaxSenderInfo As Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry = True Then
                    FaxSender2Exist = True
                End If
            Next

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd = True Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting <> "ReceiveOnly" Then
                        If FaxSender2Exist = True Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            End If

            Return False
        End Function
        Private Function IsFax3SenderEnable(ByVal objDevice As CDevice) As Boolean

            ' Same test as IsFax2SenderEnable for the third line, using IsSupportFax3rd and
            ' Line3Setting.
            Dim FaxSender3Exist As Boolean

            For Each objFaxSenderInfo As Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry = True Then
                    FaxSender3Exist = True
                End If
            Next

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd = True Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting <> "ReceiveOnly" Then
                        If FaxSender3Exist = True Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            End If

            Return False
        End Function

        Private Function IsFax4SenderEnable(ByVal objDevice As CDevice) As Boolean

            ' Same test for the fourth line, using IsSupportFax4th and Line4Setting.
            Dim FaxSender4Exist As Boolean

            For Each objFaxSenderInfo As Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry = True Then
                    FaxSender4Exist = True
                End If
            Next

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th = True Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting <> "ReceiveOnly" Then
                        If FaxSender4Exist = True Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            End If

            Return False
        End Function

#End Region


    End Class
End Namespace
