' Helpers on the partial CParameterInfo class that refresh open setting views, turn
' authentication-server and device setting objects into display strings or yes/no answers,
' recognise devices by SysOID and locate the application option file. The refresh methods look up
' a view by tree-item key in myAbstractMfpView and only call into it when that view exists, so
' they do nothing before a screen has been opened. The decision functions read the objects passed
' in and class fields, and keep nothing between calls, apart from the shared SysOID table that
' Sys_BSearch sorts in place before each search. GetAppOption depends on GetAppOptionPath, which
' creates the folders it needs before it returns the path.
Imports DRADEVIO.bt.psa.v4.SdkLibV62.UserInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Auth
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Device
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common


Namespace GUI


#Region " CParameterInfo "

    Partial Public Class CParameterInfo

        '2012/02/01 [(不具合対応)(月次相応-003)DataIOTypeProfilePanel UserControlを閉じても残ってしまう_modele for 20s] start
        '/* 入出力ツリーアイテム（画面タイトル）定数 */
        '2012/02/01 [(不具合対応)(月次相応-003)DataIOTypeProfilePanel UserControlを閉じても残ってしまう_modele for 20s] end

        '2011/12/21 ユーザー認証設定　対応 〜 start
        '2011/12/21 ユーザー認証設定　対応 〜 end

        '2013/01/11 NetWare書き込みフラグ処理 〜 start
        '2013/01/11 NetWare書き込みフラグ処理 〜 end
        '2013/01/11 AppleTalk書き込みフラグ処理 〜 start
        '2013/01/11 AppleTalk書き込みフラグ処理 〜 end


#Region "enum"
        Enum AbbrType
            SpeedDial = 0       '短縮
            ProgramKey = 1      'プログラムキー
        End Enum

        Enum DataExistStatus
            ExistEntryData = 0
            NoEntryData = 1
        End Enum

        Enum DataEmptyStatus
            Normal = 0
            LimitOver = 1
        End Enum

        '2013/10/14 SYSOID対応 〜 start

        Private Enum NodeType
            Normal
            Edited
            OnError
        End Enum
#End Region
#Region "表示情報更新処理"

        ''' <summary>
        ''' Asks the open distributed-scan view to recompute which of its controls are enabled; when
        ''' that view has not been created its slot is Nothing and the call does nothing.
        ''' </summary>
        Public Sub UpDateDistributedScanSettingTree(ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceAdminSetting)
            If Not myAbstractMfpView(TreeItem_DistributedScan) Is Nothing Then
                Dim view As GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting = CType(myAbstractMfpView(TreeItem_DistributedScan), GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting)
                view.SetControlEnable()
                ' Clearing the local only drops this reference; the view itself stays registered
                ' in myAbstractMfpView.
                view = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Same pattern for the DPWS extension view: enable states are recomputed only if the view
        ''' already exists.
        ''' </summary>
        Public Sub UpDateDpwsExtensionSettingTree(ByVal objDeviceAdminSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceAdminSetting)
            If Not myAbstractMfpView(TreeItem_DpwsExtension) Is Nothing Then
                Dim view As GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting = CType(myAbstractMfpView(TreeItem_DpwsExtension), GUI.MdiChild.AdminSetting.Network.MfpDpwsExtensionSetting)
                view.SetControlEnable()
                view = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Calls Refresh2Temp on the LDAP server view, while SetEnabledAuthLdapServerSettingTree
        ''' below only updates enable states, so callers pick whichever of the two they need.
        ''' </summary>
        Public Sub UpDateAuthLdapServerSettingTree()
            If Not myAbstractMfpView(TreeItem_AuthLdapServerSetting) Is Nothing Then
                Dim view As GUI.MdiChild.AuthSetting.MfpAuthLdapServerSetting = CType(myAbstractMfpView(TreeItem_AuthLdapServerSetting), GUI.MdiChild.AuthSetting.MfpAuthLdapServerSetting)
                view.Refresh2Temp()
                view = Nothing
            End If
        End Sub
        Public Sub SetEnabledAuthLdapServerSettingTree()
            If Not myAbstractMfpView(TreeItem_AuthLdapServerSetting) Is Nothing Then
                Dim view As GUI.MdiChild.AuthSetting.MfpAuthLdapServerSetting = CType(myAbstractMfpView(TreeItem_AuthLdapServerSetting), GUI.MdiChild.AuthSetting.MfpAuthLdapServerSetting)
                view.SetEnabled()
                view = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Same split as for the LDAP view: this one calls Refresh2Temp on the print
        ''' easy-authentication view, and the next method only calls SetEnabled.
        ''' </summary>
        Public Sub UpDatePrintEasyAuthentication()
            If Not myAbstractMfpView(TreeItem_PrintEasyAuthentication) Is Nothing Then
                Dim view As GUI.MdiChild.AuthSetting.MfpPrintEasyAuthentication = CType(myAbstractMfpView(TreeItem_PrintEasyAuthentication), GUI.MdiChild.AuthSetting.MfpPrintEasyAuthentication)
                view.Refresh2Temp()
                view = Nothing
            End If
        End Sub
        Public Sub SetEnabledPrintEasyAuthentication()
            If Not myAbstractMfpView(TreeItem_PrintEasyAuthentication) Is Nothing Then
                Dim view As GUI.MdiChild.AuthSetting.MfpPrintEasyAuthentication = CType(myAbstractMfpView(TreeItem_PrintEasyAuthentication), GUI.MdiChild.AuthSetting.MfpPrintEasyAuthentication)
                view.SetEnabled()
                view = Nothing
            End If
        End Sub
#End Region
        '2013/07/23 ソート仕様変更 〜 start
        Public Function GetDomainName(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String

            ' Only a registered entry (IsEntry) yields a value, and the field returned depends on
            ' the server type, so for an LDAP server the result is its server address and for an
            ' NDS server its tree name.
            With objAuthenticationServerInfo
                If .IsEntry Then
                    Select Case .WhatIsMyServerType
                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            Return .ActiveDirectoryInfo.ActiveDirectoryDomain

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.LDAP
                            Return .LdapServerInfo.ServerAddress

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.Nds
                            Return .NdsInfo.NdsTree

                        ' NTLM and NTLMv2 both read NtlmDomain, and Nds and NdsOverTcpIp both read
                        ' NdsTree, so servers of paired types with equal values give the same
                        ' result.
                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.NTLM
                            Return .NtlmInfo.NtlmDomain

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.NTLMv2
                            Return .NtlmInfo.NtlmDomain

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            Return .NdsInfo.NdsTree

                        ' Unknown server types and unregistered entries both give an empty string,
                        ' so a caller cannot tell the two cases apart from the result alone.
                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With

        End Function
        '2013/07/23 ソート仕様変更 〜 end


        Public Function GetServerName(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String

            ' Like GetDomainName, returns ServerName only for a registered entry and an empty
            ' string otherwise.
            With objAuthenticationServerInfo
                If .IsEntry Then
                    Return .ServerName
                Else
                    Return ""
                End If
            End With

        End Function

        Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo) As String

            ' This test uses IsExist, not the IsEntry test used by GetDomainName and
            ' GetServerName.
            With objAuthenticationServerInfo
                If .IsExist Then
                    ' myServerType is read by position, in the order ActiveDirectory 0, LDAP 1,
                    ' Nds 2, NTLM 3, NTLMv2 4, NdsOverTcpIp 5, so that array must keep this order
                    ' and hold at least six items.
                    Select Case .WhatIsMyServerType
                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            Return myServerType(0)

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.LDAP
                            Return myServerType(1)

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.Nds
                            Return myServerType(2)

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.NTLM
                            Return myServerType(3)

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.NTLMv2
                            Return myServerType(4)

                        Case DataObjectV62.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            Return myServerType(5)

                        Case Else
                            Return ""
                    End Select
                Else
                    Return ""
                End If
            End With

        End Function

        ''' <summary>
        ''' Maps the SSL mode string Off, SslOnly or SslBoth to the display text held in the
        ''' matching class field; any unrecognised value returns an empty string.
        ''' </summary>
        Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String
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

        Public Function DoServerSetting(ByVal objAuthDeviceSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

            ' None and CardAuth return True; BiometricAuth and any method not listed return False.
            Select Case objAuthDeviceSetting.DeviceAuthMethod
                Case "None"
                    '何かの処理をさせるのであればここで行う
                    Return True
                Case "BiometricAuth"
                    Return False
                Case "CardAuth"
                    Return True
                Case Else
                    Return False
            End Select

        End Function
        '2013/01/11 NetWare書き込みフラグ処理 〜 start
        Public ReadOnly Property IsModifiedAppleTalk() As Boolean
            Get
                ' Reports myModifiedAppleTalk; the property is read-only, so the flag can only be
                ' changed by code inside the class.
                Return myModifiedAppleTalk
            End Get
        End Property
        '2013/01/11 NetWare書き込みフラグ処理 〜 end
        '2013/01/11 NetWare書き込みフラグ処理 〜 start
        Public ReadOnly Property IsModifiedNetware() As Boolean
            Get
                ' Reports myModifiedNetware in the same read-only way.
                Return myModifiedNetware
            End Get
        End Property
        '2013/01/11 NetWare書き込みフラグ処理 〜 end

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

        ''' <summary>
        ''' True only when the system connection reports prefix/suffix support and an HDD option is
        ''' installed; both values are read because And does not short-circuit.
        ''' </summary>
        Public Function IsSupportPrefixSuffix(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As Boolean

            ' Any exception while walking the object chain, such as a missing intermediate object,
            ' is turned into False instead of reaching the caller.
            Try
                With objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection
                    Return (.IsPrefixSuffix And objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                End With
            Catch ex As Exception
                Return False
            Finally

            End Try

        End Function

        '2013/10/14 SYSOID対応 〜 start
        Shared Private Function Sys_BSearch(ByVal key As String) As Integer
            '変数を初期化（二分探索）
            Dim left As Integer = 0
            Dim right As Integer = 0
            Dim mid As Integer
            Dim cmp As Integer
            Dim objComparer As StringComparer

            ' Returns the index of key in mySysOidTblIsMinerva, or -1 for a Nothing or empty key
            ' or when no item matches.
            If key Is Nothing OrElse key = "" Then
                Return -1
            End If

            right = mySysOidTblIsMinerva.Length - 1

            '2013/08/02 SysOid対応 〜 start
            '大文字小文字を区別せずにソート
            objComparer = StringComparer.OrdinalIgnoreCase
            ' The shared table is sorted in place on every call, so after any search its order is
            ' case-insensitive ordinal and earlier positions of its items may have changed.
            Array.Sort(mySysOidTblIsMinerva, objComparer)
            '2013/08/02 SysOid対応 〜 end

            '二分探索を実行
            While left <= right
                ' Dividing integers with / gives a Double, which is rounded to the nearest even
                ' integer on assignment; for left 0 and right 1 the midpoint 0.5 becomes 0, which
                ' still lies inside the range.
                mid = (right + left) / 2
                ' A match returns the index in the sorted table; a key above the middle item moves
                ' left past mid, a smaller one moves right below it, and the loop ends when left
                ' passes right.
                cmp = String.Compare(key, mySysOidTblIsMinerva(mid))
                If cmp = 0 Then
                    Return mid
                ElseIf cmp > 0 Then
                    left = mid + 1
                Else
                    right = mid - 1
                End If
            End While

            Return -1
        End Function

        Public Shared Function IsMinervaDevice(ByVal sSysOid As String) As Boolean
            Dim strTmpArry() As String
            Dim i As Integer
            Dim strTmp As String

            ' Splits the SysOID on dots, drops the last part and looks the remaining prefix up in
            ' the shared table; for example a.b.c.d is searched as a.b.c.
            strTmpArry = Split(sSysOid, ".")
            strTmp = ""

            ' An OID with fewer than three dot-separated parts counts as a match without any
            ' lookup.
            If strTmpArry.Length < 3 Then

                Return True
            End If

            ' The loop stops one before the last index, joining the parts with dots and adding no
            ' leading dot before the first part.
            For i = 0 To strTmpArry.Length - 2
                If strTmp = "" Then
                    strTmp = strTmp & strTmpArry(i)
                Else
                    strTmp = strTmp & "." & strTmpArry(i)
                End If

            Next

            ' A prefix missing from the table gives False; any index found gives True.
            If Sys_BSearch(strTmp) = -1 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Read-write flag kept in myUserTrackBoxDeleteON; setting it only stores the value and
        ''' triggers nothing else.
        ''' </summary>
        Public Property UserTrackBoxDeleteON() As Boolean
            Get
                Return myUserTrackBoxDeleteON
            End Get
            Set(ByVal value As Boolean)
                myUserTrackBoxDeleteON = value
            End Set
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

        '2013/10/14 SYSOID対応 〜 end

        Public Shared Function GetAppOption() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
            ' アプリケーションオプション情報取得
            Dim strAppOptionPath As String = GetAppOptionPath()
            ' CreateInstance gets the full path to AppOption.xml from GetAppOptionPath, so the
            ' DRADEVIO and PSDA folders already exist when it runs.
            Dim objAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption.CreateInstance(strAppOptionPath)

            Return objAppOption
        End Function
        ''' <summary>
        ''' Builds LocalApplicationData\DRADEVIO\PSDA\Systemdata\AppOption.xml, creating the
        ''' DRADEVIO and PSDA folders if they are missing; the Systemdata folder and the file itself
        ''' are not created here.
        ''' </summary>
        Private Shared Function GetAppOptionPath() As String
            Const strAppOptionFileName As String = "{0}\Systemdata\AppOption.xml"
            Const strAppDataRoamingLocationName As String = "{0}\DRADEVIO"
            Const strAppDataPSDA As String = "{0}\PSDA"

            Dim strCurrentLocation As String = System.Windows.Forms.Application.StartupPath
            ' Although the variable is named for the roaming location, the base folder read here
            ' is the local application data folder.
            Dim strAppDataRoamingLocation As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            Dim strKMDirectoryPath As String = ""
            Dim strPSDADirectoryPath As String = ""

            '' DRADEVIOフォルダパス生成
            strKMDirectoryPath = String.Format(strAppDataRoamingLocationName, strAppDataRoamingLocation)

            If (System.IO.Directory.Exists(strKMDirectoryPath) = False) Then
                '' DRADEVIOが存在せず

                '' DRADEVIO生成
                System.IO.Directory.CreateDirectory(strKMDirectoryPath)
            End If

            ' PSDAフォルダパス生成
            strKMDirectoryPath = String.Format(strAppDataPSDA, strKMDirectoryPath)

            If (System.IO.Directory.Exists(strKMDirectoryPath) = False) Then
                '' PSDAが存在せず

                '' PSDA生成
                System.IO.Directory.CreateDirectory(strKMDirectoryPath)
            End If

            strPSDADirectoryPath = strKMDirectoryPath

            Return String.Format(strAppOptionFileName, strPSDADirectoryPath)
        End Function

        Public Function DoAuthExtServerSetting(ByVal objAuthmode As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthMode) As Boolean

            '認証方式の確認
            Select Case objAuthmode.AuthType
                ' Server returns True only when IsMiddleServerUse is set; otherwise it leaves the
                ' Select and reaches the final False.
                Case "Server"
                    'ミドルサーバ利用するか判断する。
                    If objAuthmode.IsMiddleServerUse Then
                        Return True
                    End If

                Case "MiddleServer"
                    'ミドルサーバは常に設定
                    Return True
                    '2014/01/09 AD代行不具合対応 〜 start
                Case "DeviceAndExtServer"
                    ' MiddleServer and DeviceAndExtServer always return True, and every other type
                    ' returns False.
                    Return True
                    '2014/01/09 AD代行不具合対応 〜 end
                Case Else
                    'なし
                    Return False
            End Select
            ' Reached only by Server when IsMiddleServerUse is false.
            Return False
        End Function

        Public Function DoAuthMiddleServerSetting(ByVal objAuthmode As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthMode) As Boolean

            '認証方式の確認

            Select Case objAuthmode.AuthType
                ' Unlike DoAuthExtServerSetting, DeviceAndExtServer falls into Case Else here and
                ' gives False, so only MiddleServer, or Server with IsMiddleServerUse, gives True.
                Case "MiddleServer"

                    Return True
                Case "Server"
                    'ミドルサーバ利用するか判断する。
                    If objAuthmode.IsMiddleServerUse Then
                        Return True
                    End If

                Case Else
                    'なし
                    Return False
            End Select
            ' Reached only by Server when IsMiddleServerUse is false.
            Return False

        End Function

        Public Function DoExServerDownSetting(ByVal objAuthmode As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' Both sides are upper-cased, so on, ON and On all give True and any other value gives
            ' False.
            If objAuthmode.CounterManagement.ToUpper = "On".ToUpper Then
                Return True
            End If
            Return False
        End Function

        Private Function IsFax2SenderEnable(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As Boolean
            Dim bolVal As Boolean
            Dim objFaxSenderInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo

            ' The whole list is scanned without stopping at the first registered entry; bolVal
            ' stays False for an empty list.
            For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry = True Then
                    bolVal = True
                End If
            Next

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion Then
                    ' A receive-only line returns False before the entry flag is looked at.
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting = "ReceiveOnly" Then
                        Return False
                    Else
                        If bolVal = True Then
                            Return True
                        End If
                        Return False
                    End If
                End If
            End If
            Return False

        End Function

        Private Function IsFax3SenderEnable(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As Boolean
            Dim bolVal As Boolean
            Dim objFaxSenderInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo

            For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry = True Then
                    bolVal = True
                End If
            Next

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion Then
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting = "ReceiveOnly" Then
                        Return False
                    Else
                        If bolVal = True Then
                            Return True
                        End If
                        Return False
                    End If
                End If
            End If
            Return False
        End Function

        Private Function IsFax4SenderEnable(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice) As Boolean
            Dim bolVal As Boolean
            Dim objFaxSenderInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo

            For Each objFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry = True Then
                    bolVal = True
                End If
            Next

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion Then
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting = "ReceiveOnly" Then
                        Return False
                    Else
                        If bolVal = True Then
                            Return True
                        End If
                        Return False
                    End If
                End If
            End If
            Return False
        End Function

    End Class

#End Region

End Namespace
