' Supplies the settings GUI with display strings and yes/no decisions derived from device and
' authentication data objects. The server info lookups return a resource label, the stored address
' or a type name for entered records, and an empty string otherwise. Several Select Case helpers
' map authentication mode and device auth method strings to whether a settings section applies.
' Two static checks cut the last segment off a dotted SysOID and binary-search a shared string
' table, sorting that table in place before every search. The app-option loader builds a file path
' under local application data, creating folders on the way, and the fax helpers combine line
' capability, line mode and sender-entry flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent

Namespace GUI
    Partial Public Class CParameterInfo
#Region "enum"
        Public Enum DataExistStatus
            ExistEntryData = 0
            NoEntryData = 1
        End Enum

        Public Enum DataEmptyStatus
            Normal = 0
            LimitOver = 1
        End Enum

        Public Enum AbbrType
            SpeedDial = 0
            ProgramKey = 1
        End Enum

        Private Enum NodeType
            Normal
            Edited
            OnError
        End Enum

#End Region

#Region "ストリングテーブル"

#End Region

#Region "メソッド"
        '------------------------------------------------------------------------------
        '   機能:   サーバ種別名称の取得
        '
        '   戻値:   サーバ種別名称
        '
        '   機能説明:   シンプルサーバグループの構成サーバ情報からサーバ種別名称の
        '               文字列を取得する。
        '------------------------------------------------------------------------------
        Public Function GetServerKind(ByVal objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo) As String
            Dim ReturnCode As String

            With objSimpleServerGroupServerInfo
                ' Only entered records get a label. A ServerKind equal to "Other" (case-sensitive
                ' Equals) gets the Other radio button text, and every other value, unknown ones
                ' included, gets the Windows server text; both go through CTitle.GetItemName.
                ' ServerKind must not be Nothing when IsEntry is set, because Equals is called on
                ' it.
                If .IsEntry Then
                    If .ServerKind.Equals("Other") Then
                        ReturnCode = CTitle.GetItemName(Library.CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroupServer.grpServerKind.rdoOther", "", ""))
                    Else
                        ReturnCode = CTitle.GetItemName(Library.CResource.GetResource("GUI.Setting.Authentication.AuthServer.FEditSimpleServerGroupServer.grpServerKind.rdoWinServer", "", ""))
                    End If
                Else
                    ReturnCode = ""
                End If
            End With

            Return ReturnCode
        End Function

        '------------------------------------------------------------------------------
        '   機能:   サーバアドレスの取得
        '
        '   戻値:   サーバアドレス
        '
        '   機能説明:   シンプルサーバグループの構成サーバ情報からサーバアドレスを
        '               取得する。
        '------------------------------------------------------------------------------
        Public Function GetServerAddress(ByVal objSimpleServerGroupServerInfo As CSimpleServerGroupServerInfo) As String
            Dim ReturnCode As String

            With objSimpleServerGroupServerInfo
                ' The address is returned as stored, with no check or trimming. Records whose
                ' IsEntry is False give an empty string rather than any leftover address.
                If .IsEntry Then
                    ReturnCode = .ServerAddress
                Else
                    ReturnCode = ""
                End If
            End With

            Return ReturnCode
        End Function

    '******************************************************************
    '* 機能：認証サーバ種別名称の取得
    '*
    '* 機能説明：認証サーバの種別情報から認証サーバ種別名称の文字列を取得する。
    '*
    '* 戻り値：認証サーバ種別名称
    '******************************************************************
        Public Function GetServerTypeName(ByVal objAuthenticationServerInfo As  _
                CAuthenticationServerInfo) As String

            Dim ReturnCode As String

            With objAuthenticationServerInfo
                ' Non-existent records give an empty string before myServerType is touched, so the
                ' array is only read for existing entries.
                If .IsExist Then       'エントリチェック追加
                    ' myServerType must hold at least four names in this order: Active Directory,
                    ' LDAP, NTLM, NTLMv2. A shorter array throws here. Unknown
                    ' types give an empty string.
                    Select Case .WhatIsMyServerType
                        Case AuthServerType.ActiveDirectory
                            '""は取れないので"ローカル"を取る
                            ReturnCode = myServerType(0)
                        Case AuthServerType.Ldap
                            ReturnCode = myServerType(1)
                        Case AuthServerType.Ntlm
                            ReturnCode = myServerType(2)
                        Case AuthServerType.Ntlmv2
                            ReturnCode = myServerType(3)
                        Case Else
                            ReturnCode = ""
                    End Select
                Else
                    ReturnCode = ""
                End If
            End With

            Return ReturnCode
        End Function

        ''' <summary>メール受信SMTPのSSL種別名称を取得する</summary>
        Public Function GetMailReceiveSmtpSslTypeName(ByVal strSslType As String) As String
            Dim ReturnCode As String

            ' Only the three exact keys map to a label. Any other value, and Nothing (which VB
            ' compares as an empty string), falls to the empty result.
            Select Case strSslType
                Case "Off"
                    ReturnCode = myMailReceiveSmtp_SslTypeOff
                Case "SslOnly"
                    ReturnCode = myMailReceiveSmtp_SslTypeSslOnly
                Case "SslBoth"
                    ReturnCode = myMailReceiveSmtp_SslTypeSslBoth
                Case Else
                    ReturnCode = ""
            End Select

            Return ReturnCode
        End Function

        '------------------------------------------------------------------------------
        '   機能:   以降設定を許可するかの判断
        '
        '   戻値:   True/False
        '
        '   機能説明:   デバイスの認証方式が「以降設定を許可する」の場合にTrue
        '               「IDとパスワードによる設定を許可」の場合にTrueを返す。
        '               それ以外の場合にFalseを返す。
        '------------------------------------------------------------------------------
        Public Function DoServerSetting(ByVal objAuthDeviceSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
            Dim ReturnCode As Boolean = False

            ' Only "None" and "CardAuth" give True. "BiometricAuth" is listed but returns the same
            ' False as any unlisted or Nothing value.
            Select Case objAuthDeviceSetting.DeviceAuthMethod
                Case "None"
                    ReturnCode = True
                Case "BiometricAuth"
                    ReturnCode = False
                Case "CardAuth"
                    ReturnCode = True
                Case Else
                    ReturnCode = False
            End Select
            Return ReturnCode
        End Function

#End Region

#Region "プロパティ"
        ''' <summary>禁止キーワード</summary>
        Public ReadOnly Property Prohibition() As String
            Get
                Return myProhibition
            End Get
        End Property

        ''' <summary>制限規制メッセージ</summary>
        Public ReadOnly Property LimitsMessage() As String
            Get
                Return myLimitsMessage
            End Get
        End Property

        ''' <summary>制限規制メッセージ</summary>
        Public ReadOnly Property NotLimitsMessage() As String
            Get
                Return myNotLimitsMessage
            End Get
        End Property
#End Region

        ''' <summary>選択機器が接頭部情報をサポートしているか検索を行う</summary>
        ''' <param name="objDeviceInfo">接頭部情報</param>
        ''' <returns>True/False</returns>
        Public Function IsSupportPrefixSuffix(ByVal objDeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice) As Boolean

            Try
                ' And (not AndAlso) evaluates both properties, and any exception along either
                ' property chain, such as a missing member object, is caught and reported as
                ' False. Example: IsPrefixSuffix True with the HDD not installed gives False.
                Return objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix And _
                        objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled

            Catch ex As Exception
                Return False
            End Try

        End Function

#Region "IsMinervaDevice"

        ''' <summary>
        ''' Returns the index of key in mySysOidTblIsMinerva, or -1 when it is absent. A Nothing or
        ''' empty key returns -1 before the table is touched. The shared table is re-sorted in place
        ''' with an ordinal case-insensitive comparer on every call, so its element order changes
        ''' for any other code holding it.
        ''' </summary>
        Private Shared Function Sys_BSearch(ByVal key As String) As Integer
            Dim cmp As Integer, i As Integer
            Dim low As Integer = 0, high As Integer = 0
            If key Is Nothing = True OrElse key = "" Then
                Sys_BSearch = -1
                Exit Function
            End If

            high = mySysOidTblIsMinerva.Length - 1
            Dim ics As System.StringComparer = System.StringComparer.OrdinalIgnoreCase
            Array.Sort(Of String)(mySysOidTblIsMinerva, ics)

            Do While low <= high

                ' The midpoint uses floating division and CInt's round-half-to-even. For example,
                ' low 0 and high 3 give 1.5, rounded to 2; low 0 and high 1 give 0; low 2 and high
                ' 3 give 2. The result always stays within low..high, so the range shrinks on each
                ' pass and the loop ends.
                i = CInt((high + low) / 2)

                cmp = String.Compare(key, mySysOidTblIsMinerva(i))

                ' A zero result ends the search with that index. A positive result means key sorts
                ' after the probe, so the lower half is dropped.
                If cmp = 0 Then

                    Sys_BSearch = i
                    Exit Function

                ElseIf cmp > 0 Then
                    low = i + 1
                Else
                    high = i - 1
                End If
            Loop

            Sys_BSearch = -1

        End Function

        ''' <summary>
        ''' Answers whether the SysOID prefix, meaning every segment but the last, is listed in the
        ''' Minerva table. The input is split on "." and rejoined without its final segment before
        ''' the lookup.
        ''' </summary>
        Public Shared Function IsMinervaDevice(ByVal sSysOid As String) As Boolean
            Dim sSearchOid As String = ""
            Dim sSysOidAry As String() = Split(sSysOid, ".")

            ' Short inputs such as "1.2", or a string with no dot, return True here without any
            ' lookup, so callers treat them as this device type.
            If sSysOidAry.Length < 3 Then
                Return True
            End If

            For ii As Integer = 0 To sSysOidAry.Length - 2
                If sSearchOid = "" Then
                    sSearchOid = sSearchOid & sSysOidAry(ii)

                Else
                    sSearchOid = sSearchOid & "." & sSysOidAry(ii)
                End If
            Next
            ' Only an exact table hit, meaning any index other than -1, reports True.
            If Sys_BSearch(sSearchOid) = -1 Then
                Return False
            End If

            Return True

        End Function
#End Region

#Region "IsSolrovikSDevice"

        ''' <summary>
        ''' This is the same search as Sys_BSearch, run against the SolrovikS table, which it also
        ''' re-sorts in place on each call.
        ''' </summary>
        Private Shared Function Sys_SolrovikSSearch(ByVal key As String) As Integer
            Dim cmp As Integer, i As Integer
            Dim low As Integer = 0, high As Integer = 0
            If key Is Nothing = True OrElse key = "" Then
                Sys_SolrovikSSearch = -1
                Exit Function
            End If

            high = mySysOidTblIsSolrovikS.Length - 1
            Dim ics As System.StringComparer = System.StringComparer.OrdinalIgnoreCase
            Array.Sort(Of String)(mySysOidTblIsSolrovikS, ics)

            Do While low <= high

                i = CInt((high + low) / 2)

                cmp = String.Compare(key, mySysOidTblIsSolrovikS(i))

                If cmp = 0 Then

                    Sys_SolrovikSSearch = i
                    Exit Function

                ElseIf cmp > 0 Then
                    low = i + 1
                Else
                    high = i - 1
                End If
            Loop

            Sys_SolrovikSSearch = -1

        End Function

        Public Shared Function IsSolrovikSDevice(ByVal sSysOid As String) As Boolean
            Dim sSearchOid As String = ""
            Dim sSysOidAry As String() = Split(sSysOid, ".")

            If sSysOidAry.Length < 3 Then
                Return True
            End If

            For ii As Integer = 0 To sSysOidAry.Length - 2
                If sSearchOid = "" Then
                    sSearchOid = sSearchOid & sSysOidAry(ii)

                Else
                    sSearchOid = sSearchOid & "." & sSysOidAry(ii)
                End If
            Next
            If Sys_SolrovikSSearch(sSearchOid) = -1 Then
                Return False
            End If

            Return True

        End Function
#End Region

#Region "TrackSetting"
        ''' <summary>表示設定のユーザー・部門管理区分</summary>
        Public Property UserTrackBoxDeleteON() As Boolean
            Get
                Return (myUserTrackBoxDeleteON)
            End Get
            Set(ByVal value As Boolean)
                myUserTrackBoxDeleteON = value
            End Set
        End Property

        ''' <summary>ユーザー管理する を選択した場合に格納が保証されているカードID</summary>
        Public ReadOnly Property ManageOnCardID() As String
            Get
                Return (myManageOnCardID)
            End Get
        End Property

        ''' <summary>ユーザー管理する を選択した場合に格納が保証されているユーザー名属性</summary>
        Public ReadOnly Property ManageOnUserNameAttribute() As String
            Get
                Return (myManageOnUserNameAttribute)
            End Get
        End Property

#End Region

#Region "アプリオプション"
        ''' <summary>
        ''' Each call builds a new CAppOption from the path. Building the path creates the two
        ''' parent folders if they are absent, so this has a file-system side effect even when
        ''' options are only being read.
        ''' </summary>
        Public Shared Function GetAppOption() As CAppOption
            Return CAppOption.CreateInstance(GetAppOptionPath())
        End Function

        Private Shared Function GetAppOptionPath() As String
            ' The result is {LocalApplicationData}\SYVOZA JALNEVO\PSDA\Systemdata\AppOption.xml.
            ' Only the first two folder levels are created below, not Systemdata.
            Dim fileNameTemplate As String = "{0}\Systemdata\AppOption.xml"

            Dim psdaFileTemplate As String = "{0}\SYVOZA JALNEVO"
            Dim psdaFileTemplate2 As String = "{0}\PSDA"

            Dim startupPath As String = Application.StartupPath
            ' LocalApplicationData is resolved per user, so each Windows user gets a separate
            ' AppOption.xml.
            Dim localAppPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Dim appFolderPath As String = ""
            Dim aplpicationPath As String = ""

            ' Each level is checked and created in order, parent first. An exception from
            ' CreateDirectory, such as an access failure, is not caught and propagates to the
            ' caller of GetAppOption.
            appFolderPath = String.Format(psdaFileTemplate, localAppPath)
            If Not System.IO.Directory.Exists(appFolderPath) Then
                System.IO.Directory.CreateDirectory(appFolderPath)
            End If
            appFolderPath = String.Format(psdaFileTemplate2, appFolderPath)
            If Not System.IO.Directory.Exists(appFolderPath) Then
                System.IO.Directory.CreateDirectory(appFolderPath)
            End If

            aplpicationPath = appFolderPath

            ' No existence check is made on Systemdata or on the file itself before the path is
            ' returned.
            Return String.Format(fileNameTemplate, aplpicationPath)
        End Function
#End Region

        ''' <summary>外部サーバ設定を行うかの判断</summary>
        Public Function DoAuthExtServerSetting(ByVal objAuthmode As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthMode) As Boolean
            Dim ReturnCode As Boolean

            ' Three auth types enable the external-server section: "Server" only when
            ' IsMiddleServerUse is set, while "MiddleServer" and "DeviceAndExtServer" always do.
            ' The only difference from DoAuthMiddleServerSetting is "DeviceAndExtServer", which
            ' gives True here and False there.
            Select Case objAuthmode.AuthType
                Case "Server"
                    If objAuthmode.IsMiddleServerUse Then
                        ReturnCode = True
                    Else
                        ReturnCode = False
                    End If
                Case "MiddleServer"
                    ReturnCode = True
                Case "DeviceAndExtServer"
                    ReturnCode = True
                Case Else
                    ReturnCode = False
            End Select

            Return ReturnCode
        End Function

        ''' <summary>中継サーバ設定を行うかの判断</summary>
        Public Function DoAuthMiddleServerSetting(ByVal objAuthmode As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthMode) As Boolean
            Dim ReturnCode As Boolean

            ' Only relay-server setups qualify: "MiddleServer" always, and "Server" only with
            ' IsMiddleServerUse. For example, "Server" with IsMiddleServerUse False makes both
            ' this method and DoAuthExtServerSetting return False.
            Select Case objAuthmode.AuthType
                Case "MiddleServer"
                    ReturnCode = True
                Case "Server"
                    If objAuthmode.IsMiddleServerUse Then
                        ReturnCode = True
                    Else
                        ReturnCode = False
                    End If
                Case Else
                    ReturnCode = False
            End Select

            Return ReturnCode
        End Function

        ''' <summary>外部サーバダウン時の設定を行うかの判断</summary>
        Public Function DoExServerDownSetting(ByVal objAuthmode As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthMode) As Boolean
            Dim ReturnCode As Boolean

            ' The comparison is case-insensitive through ToUpper on both sides, so "on" or "ON"
            ' also give True. CounterManagement must not be Nothing, since ToUpper is called on
            ' it.
            If objAuthmode.CounterManagement.ToUpper() = "On".ToUpper() Then
                ReturnCode = True
            Else
                ReturnCode = False
            End If

            Return ReturnCode
        End Function

        ''' <summary>
        ''' Returns True only when all of these hold: the device supports a second fax line,
        ''' EnableSenderInfoApportion is True, Line2Setting is not "ReceiveOnly", and at least one
        ''' sender record in FaxSenderInfoList is entered.
        ''' </summary>
        Private Function IsFax2SenderEnable(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice) As Boolean
            ' Stays False unless the loop finds an entered record. Any entered record counts, with
            ' no check of which line it belongs to.
            Dim CheckFax2SenderFlg As Boolean
            '送信情報がエントリされているか判定する
            For Each objFaxSenderInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                ' The loop keeps going after the first hit and runs before the capability checks,
                ' so FaxSenderInfoList must exist even on devices without a second line.
                If objFaxSenderInfo.IsEntry Then
                    CheckFax2SenderFlg = True
                End If
            Next

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax2nd Then

                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                    ' The empty Then branch makes a receive-only line fall through to the final
                    ' False.
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line2Setting = "ReceiveOnly" Then
                    Else
                        If CheckFax2SenderFlg Then
                            Return True
                        End If
                    End If
                End If
            End If

            Return False

        End Function

        ''' <summary>
        ''' Applies the same rule as IsFax2SenderEnable to the third line. IsSupportFax3rd and
        ''' Line3Setting decide, and the shared sender list is scanned the same way.
        ''' </summary>
        Private Function IsFax3SenderEnable(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice) As Boolean
            Dim CheckFax3SenderFlg As Boolean
            '送信情報がエントリされているか判定する
            For Each objFaxSenderInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry Then
                    CheckFax3SenderFlg = True
                End If
            Next

            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax3rd Then

                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line3Setting = "ReceiveOnly" Then
                    Else
                        If CheckFax3SenderFlg Then
                            Return True
                        End If
                    End If
                End If
            End If

            Return False

        End Function


        Private Function IsFax4SenderEnable(ByVal objDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice) As Boolean
            Dim CheckFax4SenderFlg As Boolean
            '送信情報がエントリされているか判定する
            For Each objFaxSenderInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry Then
                    CheckFax4SenderFlg = True
                End If
            Next
            If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th Then
                If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion = True Then
                    If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting = "ReceiveOnly" Then
                    Else
                        If CheckFax4SenderFlg Then
                            Return True
                        End If
                    End If
                End If
            End If

            Return False

        End Function

    End Class

End Namespace
