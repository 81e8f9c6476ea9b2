' Converts a V30 user-authentication setting object into its V4.21 counterpart. ConvertItem walks
' the source tree section by section. It copies strings and numbers directly and passes the source
' on/off values through Common.CCommon.ChengeBoolean. It calls the ConvertList overloads to build
' each list element. The authentication server list is rebuilt every time: an entry from the main
' server setting, then Active Directory domain entries, then blank placeholders up to index 20.
' The server-entry builders share SetEditFlag, which turns a Registered flag into Appended.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV421

Namespace V30toV421.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 移行元から移行先のオブジェクトに値をコピーする
    ''' </summary>
	''' <param name="source">データコンバート元（変換前）のオブジェクト</param>
    ''' <param name="dest">データコンバート先（変換後）のオブジェクト</param>
	''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV421.Device.UserAuth.CAuthSetting) As v4.DataObjectV421.Device.UserAuth.CAuthSetting

        ' Loop counter reused by both domain loops and by the placeholder loop below.
        Dim inx As Integer = 0

        ' A caller may pass an existing target or Nothing; either way the ByRef dest and the
        ' return value end up as the same filled object. A Nothing source is not checked, so the
        ' first source member access would throw NullReferenceException.
        If dest Is Nothing Then
            dest = New v4.DataObjectV421.Device.UserAuth.CAuthSetting()
        End If

        With dest

            ' The edit flag is mapped by the shared V30-to-V421 helper instead of being copied,
            ' because the source and target flag types differ.
            .EditFlag = v4.DataConvertV421.UnityToUnity.V30toV421.Common.CCommon.GetEditFlag(source.EditFlag)

            '共通設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                ' The source auth type is kept in a local so the server list logic below can test
                ' it while the With block points at the target.
                Dim authType As String = source.AuthMode.AuthType

                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバ設定
                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    End With
                    'サーバ毎個別設定
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    'ドメインコラボレーション対応
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so converting into a reused target
                    ' does not pile up duplicate domains. Each element goes through the
                    ' two-argument ConvertList with Nothing, so every domain gets a fresh target
                    ' object.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For inx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(inx), Nothing))
                    Next

                    ' startPos is the first index the placeholder loop will fill. It stays 1 when
                    ' no real server entry is added, so the list is then 20 placeholders indexed 1
                    ' to 20.
                    Dim startPos As Integer = 1


                    ' This list is also always recreated. It is only populated with real servers
                    ' when the auth type is exactly "Server"; any other auth type, or an unmatched
                    ' server type, leaves it to the placeholders.
                    .AuthenticationServerInfoList = New v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    If authType = "Server" Then

                        Select Case source.AuthMode.ServerSetting.ServerType

                            Case "ActiveDirectory"


                                ' For Active Directory the default server takes the source default
                                ' domain value, whereas Nds and Ntlm below fix it to "1", the
                                ' index of the primary entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The primary entry built from the server setting itself always
                                ' gets Index "1", which is why startPos then moves to 2.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startPos = 2


                                ' Each domain entry keeps its own source Index, while startPos
                                ' just counts them. Example: 3 domains give startPos 2+3=5, so
                                ' placeholders 5 to 20 follow, 1+3+16=20 entries. Only the first
                                ' 19 domains are carried over; with 19 or more, startPos reaches
                                ' 21 and no placeholders are added.
                                For inx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    'V30はサーバー最大数20
                                    If inx < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(inx)))
                                        startPos = startPos + 1
                                    End If
                                Next

                            Case "Nds"
                                ' Nds and Ntlm have exactly one server entry, so placeholders fill
                                ' indexes 2 to 20, giving 20 entries in total.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startPos = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                startPos = 2

                        End Select


                    End If

                    '個別サーバデフォルト設定
                    'V30はサーバー最大数20
                    If startPos <= 20 Then

                        ' Each placeholder is a default server info object whose only set value is
                        ' its Index string. It fills the list up to index 20.
                        For inx = startPos To 20

                            Dim vA311ServerInfo = New v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            vA311ServerInfo.Index = inx.ToString
                            .AuthenticationServerInfoList.Add(vA311ServerInfo)

                        Next


                    End If

                End With

            End With

            'トラック認証
            With .TrackMode
                ' Only the track type is carried over for track mode.
                .TrackType = source.TrackMode.TrackType
            End With

            'ユーザー設定
            With .PublicUserSetting
                ' Public user identity fields, including the password and track fields, are copied
                ' unchanged.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                ' Each function-limit flag maps from the source Enable* value to the matching
                ' IsEnable* property through ChengeBoolean.
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With
                ' Page limits are copied as numbers, while their on/off switches go through
                ' ChengeBoolean; the same pattern holds for the black-and-white and color print
                ' blocks.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    ' Only the send on/off value exists for color send.
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ドメイン毎個別設定
    ''' </summary>
    ''' <param name="source">データコンバート元（変換前）のオブジェクト</param>
    ''' <param name="dest">データコンバート先（変換後）のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' As in ConvertItem, a Nothing target is replaced by a new object that is both written
        ' back through dest and returned.
        If dest Is Nothing Then
            dest = New v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            .Index = source.Index
            ' Entry is assigned as is here, while the server-entry overload converts the same
            ' source Entry with ChengeBoolean into IsEntryInfo.
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' サーバ毎個別設定
    ''' </summary>
    ''' <param name="source">データコンバート元（変換前）のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds the primary server entry from the flat V30 server setting. The server type
        ' decides which source field becomes ServerName and which type-specific info block is
        ' filled.
        Dim dataConv As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dataConv

            ' A server type other than the three listed returns the new object with none of these
            ' values set.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' The sub receives .EditFlag ByRef, so its change reaches dataConv. VB writes
                    ' a ByRef property argument back after the call.
                    SetEditFlag(.EditFlag)

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)

                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
            End Select
        End With

        Return dataConv

    End Function

    ''' <summary>
    ''' ドメイン毎個別設定から認証サーバ設定を作成する
    ''' </summary>
    ''' <param name="source">データコンバート元（変換前）のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Turns one V30 Active Directory domain into a server entry for the authentication server
        ' list. Its index and entry state come from the domain itself rather than being fixed to
        ' "1".
        Dim dataConv As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dataConv
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dataConv


    End Function

    ''' <summary>
    ''' Changes a Registered flag to Appended and leaves every other value unchanged. It is used on
    ''' freshly built server entries, whose flag starts as whatever the target constructor sets.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Exit Select
        End Select
    End Sub
End Class
End Namespace
