' Converts a V30 startup user-authentication setting into its V421 counterpart by copying it field
' by field into a destination object. ConvertItem is the entry point: it fills common mode, auth
' mode, track mode and public-user settings, and calls the ConvertList overloads to turn V30
' domain and server records into V421 list entries. For the "Server" auth type, the flat V30
' server fields become entry index 1 of the authentication server list. Any further Active
' Directory domains follow that entry, and the list is padded with default entries up to index 20.
' SetEditFlag is applied to every server entry built by ConvertList.
Option Explicit On
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.Common

Namespace V30toV421.UserAuth

	''' <summary>
	''' 起動ユーザー認証設定クラス
	''' </summary>
	Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and returns that same instance. Because dest is ByRef, a Nothing
        ''' argument is replaced by a new object that the caller's variable also receives. source
        ''' and each of its nested groups are read without null checks, so a missing part raises a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function ConvertItem( _
                    ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                    ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting _
                ) As DataObjectV421.Device.UserAuth.CAuthSetting

            Dim ret As DataObjectV421.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CAuthSetting()
            End If

            With dest

                '起動ユーザー認証設定
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '共通モード
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    'V1.3 認証無しプリント実行のチェック状況を普通に正せば良かった
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    'V1.3 認証無しスキャン＆送信のチェック状況を普通に正せば良かった
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With  'With .CommonMode

                '認証モード
                Dim strAuthType As String

                With .AuthMode
                    ' The auth type is kept in a local so the server-list branch further down,
                    ' nested two With levels deeper, can test it.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバー設定
                    With .ServerSetting
                        'ファンクション制限
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With  'With .FunctionLimit

                        ' Server fields are copied verbatim here as well as being turned into list
                        ' entries below, so both the flat and list forms exist in the V421 object.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces any list already on dest, so earlier contents are
                        ' discarded. Every source domain is copied one-for-one with no cap, unlike
                        ' the server list below.
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For iCnt As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                        CAuthSetting.ConvertList( _
                                                    source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt), _
                                                    Nothing _
                                        ) _
                            )
                        Next

                        ' iListCnt is the next index the padding loop will start from; 1 means no
                        ' entries have been added yet.
                        Dim iListCnt As Integer = 1
                        .AuthenticationServerInfoList = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Entries are built only when AuthType is exactly "Server". Any other auth
                        ' type, or an unmatched ServerType, leaves iListCnt at 1, so the padding
                        ' loop creates 20 default entries with indexes 1 to 20.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the V30 default
                                    ' domain, while Nds and Ntlm use "1", the index of the single
                                    ' primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain  'V1.6
                                    ' The primary server taken from the flat V30 fields becomes
                                    ' the entry with Index "1".
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    iListCnt = 2

                                    For iCnt As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries are added, so with the primary
                                        ' entry the list holds at most 20. For example, 3 domains
                                        ' give iListCnt 5 and padding adds indexes 5 to 20, while
                                        ' 25 domains stop at 19 and give iListCnt 21, so no
                                        ' padding is added.
                                        If iCnt < 19 Then
                                            .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
                                            iListCnt = iListCnt + 1
                                        End If
                                    Next
                                    Exit Select
                                Case "Nds"
                                    '1000を変換した場合、デフォルト1を変換時は付けていた
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    iListCnt = 2
                                    Exit Select

                                Case "Ntlm"
                                    '1000を変換した場合、デフォルト1を変換時は付けていた
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    iListCnt = 2
                                    Exit Select
                            End Select
                        End If

                        '20から帰ってくるdefaultで不足なindexを補う
                        If iListCnt <= 20 Then

                            ' The loop fills from iListCnt through 20 with default entries whose
                            ' only set field is Index. For Nds or Ntlm, iListCnt is 2, so 19
                            ' entries with indexes 2 to 20 follow the primary one.
                            For iCnt As Integer = iListCnt To 20
                                Dim info As New CAuthenticationServerInfo()
                                info.Index = iCnt.ToString
                                .AuthenticationServerInfoList.Add(info)
                            Next
                        End If
                    End With  'With .ServerSetting
                End With  'With .AuthMode

                'トラック認証モード
                With .TrackMode
                    ' Only TrackType is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With  'With .TrackMode

                '共有ユーザーの設定
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' OverWritePassword is copied alongside Password so the V421 object keeps the
                    ' same overwrite choice.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword  'V1.3
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With  'With .FunctionLimit

                    'V2 20090205
                    '共有ユーザー枚数制限
                    With .TotalPrint
                        ' Limit values are copied as they are, and only the on/off flags are
                        ' converted.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With  'With .TotalPrint

                    'V2 20090205
                    'モノクロ印刷
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With  'With .BwPrint

                    'V2 20090205
                    'カラー印刷
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With  'With .ColorPrint

                    'V2 20090205
                    'カラー送信
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With  'With .ColorSend
                End With  'With .PublicUserSetting

            End With  'With dest

            ' ret is the same object as dest, so the caller sees identical data through the return
            ' value and the ByRef argument.
            ret = dest

            Return ret

		End Function

        ''' <summary>
        ''' Copies one V30 Active Directory domain record into the V421 domain record type. It
        ''' creates dest when Nothing and returns it, the same pattern as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                    ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                ) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim ret As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                ' Entry is copied unconverted here, whereas the server-info overload below turns
                ' it into IsEntryInfo with CCommon.ChengeBoolean.
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With  'With dest

            ret = dest

            Return ret

        End Function

        ''' <summary>
        ''' Builds the primary authentication server entry from the flat V30 server fields, choosing
        ''' which fields to use by ServerType. An unrecognised ServerType returns a default entry
        ''' with nothing set.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting _
                ) As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim ret As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With ret

                Select Case source.ServerType

                    Case "ActiveDirectory"
                        ' The primary entry always takes Index "1" and is marked as registered
                        ' with IsEntryInfo True, unlike the domain entries, which keep the V30
                        ' Entry value.
                        .Index = "1"  '1から始まる
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        CAuthSetting.SetEditFlag(.EditFlag)
                        Exit Select

                    Case "Nds"
                        .Index = "1"  '1から始まる
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree name serves as the server name and is also stored with
                        ' the context in NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        CAuthSetting.SetEditFlag(.EditFlag)
                        Exit Select

                    Case "Ntlm"
                        .Index = "1"  '1から始まる
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the domain name serves as the server name.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        CAuthSetting.SetEditFlag(.EditFlag)
                        Exit Select

                End Select

            End With  'With ret

            Return ret

        End Function


        ''' <summary>
        ''' Turns one additional V30 Active Directory domain into a V421 server entry, keeping the
        ''' source Index and converting its Entry flag. ServerType is fixed to "ActiveDirectory",
        ''' since these records come only from the domain list.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                ) As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim ret As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With ret
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                CAuthSetting.SetEditFlag(.EditFlag)
            End With  'With ret

            Return ret

        End Function

        'edittype違い変換(Private...Singleのみ)
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CEnumDefine.EEditFlag.Registered
            End Select

        End Sub

    End Class  'Public Class CAuthSetting

End Namespace  'Namespace DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.UserAuth
