' Converts a V30 user authentication setting into its V42 counterpart, field by field. ConvertItem
' walks the common mode, auth mode, track mode and public user parts of the source, turning source
' flag values into Booleans through Common.CCommon.ChengeBoolean and the edit flag through
' Common.CCommon.GetEditFlag. The ConvertList overloads translate single server and domain
' entries. ConvertItem uses them to build both the V42 domain list and a fixed-size authentication
' server list. SetEditFlag is shared by the server-entry converters so each generated entry is
' marked Modified instead of Appended.
Imports SrcAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace V30toV42.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and returns that same object, so callers can use either the ByRef
        ''' argument or the result. When dest is Nothing a new instance is created and written back
        ''' through the ByRef parameter. Values already in a passed-in dest are overwritten, and
        ''' both server-related lists are replaced by new lists rather than merged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcAuth.CAuthSetting, ByRef dest As DestAuth.CAuthSetting) As DestAuth.CAuthSetting

            Dim cnt As Integer = 0

            If dest Is Nothing Then
                dest = New DestAuth.CAuthSetting
            End If

            With dest
                ' GetEditFlag maps the V30 edit flag value onto the V42 EEditFlag set imported
                ' from CEnumDefine.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' A local copy is needed because inside the nested With .ServerSetting block
                ' below, .AuthType would resolve against the server setting instead of the auth
                ' mode.
                Dim AuthType As String

                With .AuthMode
                    AuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    '---サーバから変更（V1.5）
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)


                    With .ServerSetting
                        With .FunctionLimit
                            '---サーバから追加（V1）
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            '---サーバから追加（V2）
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With

                        '---サーバから変更（V1.5）
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' All three kinds of server name fields are copied whatever ServerType
                        ' says; only the server list built below picks the one that matches the
                        ' type.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        '---サーバから変更（V2）
                        '---サーバから追加（V1.5）（V2）
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '---サーバから追加（V2）
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The V42 domain list is rebuilt from scratch. ConvertList receives
                        ' Nothing as its dest, so each source entry becomes a fresh object. An
                        ' empty source list yields an empty list.
                        .ActiveDirectoryDomainInfoList = New DestParam.CActiveDirectoryDomainInfoList
                        For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt), Nothing))
                        Next


                        'サーバ設定情報リストの作成
                        Dim cntList As Integer = 1
                        ' The authentication server list always ends with exactly 20 entries.
                        ' cntList holds the first index still to be padded. It stays 1 when
                        ' AuthType is not "Server" or ServerType matches none of the cases, and
                        ' then all 20 slots are blank placeholders.
                        .AuthenticationServerInfoList = New DestParam.CAuthenticationServerInfoList
                        If AuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    '共通
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    '基本情報の設定
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' The base entry from ConvertList(CServerSetting) occupies
                                    ' index "1", so padding would start at 2 if no domains
                                    ' followed.
                                    cntList = 2
                                    'リストの設定
                                    For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains are added, so the real entries
                                        ' never exceed 20; further domains still appear in
                                        ' ActiveDirectoryDomainInfoList above. Example: 5 domains
                                        ' leave cntList at 7, and padding adds slots 7 to 20. With
                                        ' 25 domains cntList stops at 21 and nothing is padded.
                                        If cnt < 19 Then
                                            ' Domain entries keep their source Index string
                                            ' unchanged, whereas the padding entries below are
                                            ' numbered from cntList.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt)))
                                            cntList += 1
                                        End If
                                    Next
                                ' Nds and Ntlm carry a single server, so the default points at
                                ' index "1", the base entry added next.
                                Case "Nds"
                                    '共通
                                    .DefaultServer = "1"
                                    '基本情報の設定
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    cntList = 2
                                Case "Ntlm"
                                    '共通
                                    .DefaultServer = "1"
                                    '基本情報の設定
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    cntList = 2
                            End Select
                        End If
                        'サーバ設定情報リストの作成
                        If cntList <= 20 Then
                            For cntCreateList = cntList To 20
                                ' Each placeholder gets only its Index; its other fields keep
                                ' whatever the V42 constructor sets.
                                Dim item As New DestParam.CAuthenticationServerInfo
                                item.Index = cntCreateList.ToString
                                .AuthenticationServerInfoList.Add(item)
                            Next
                        End If

                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public user values are copied directly, except flag fields, which go through
                ' ChengeBoolean like the auth mode flags above.
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    '---サーバから変更（V1.5）
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    '---サーバから追加（V1.5）（V2）
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    '---レコードサイズ追加対応（V2.20）
                    .Password = source.PublicUserSetting.Password

                    '---サーバから変更（V1.5）
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    '---サーバから追加（V1.5）（V2）
                    .TrackID = source.PublicUserSetting.TrackID
                    '---サーバから追加（V2）
                    .TrackName = source.PublicUserSetting.TrackName

                    'パブリックユーザ設定情報データの作成
                    With .FunctionLimit
                        '---サーバから追加（V1）
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        '---サーバから追加（V1.5）
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        '---サーバから追加（V2）
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    ' Numeric limits are copied unchanged; only the on/off switches beside them
                    ' are converted.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        '---サーバから追加（V2）
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        '---サーバから追加（V1.5）
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        '---サーバから追加（V1.5）
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        '---サーバから追加（V1.5）
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies one domain entry into dest as it is, including Entry without any Boolean
        ''' conversion. dest is created when it is Nothing and is returned. ConvertItem always
        ''' passes Nothing, so each call there yields a new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcParam.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DestParam.CActiveDirectoryDomainInfo) As DestParam.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DestParam.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the base server entry for whichever of the three server types is set. It always
        ''' has index "1" and is marked as an entry. The server name is the Active Directory domain,
        ''' the NDS tree or the NTLM domain respectively. For any other ServerType the object comes
        ''' back as constructed. ConvertItem only calls this inside the matching cases.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcParam.CServerSetting) As DestParam.CAuthenticationServerInfo

            Dim dest As New DestParam.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag is handed the new object's own flag, so only an Appended
                        ' starting value is changed, to Modified.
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

            Return dest
        End Function

        ''' <summary>
        ''' Turns one domain entry into an ActiveDirectory server entry. Unlike the ByRef overload,
        ''' Entry is converted to a Boolean here, and the domain name doubles as ServerName. The
        ''' result is always a new object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcParam.CActiveDirectoryDomainInfo) As DestParam.CAuthenticationServerInfo

            Dim dest As New DestParam.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' The same edit flag rule as for the base entry applies, so base and domain
                ' entries carry a consistent flag.
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Rewrites Appended to Modified in place through the ByRef parameter; every other flag
        ''' value passes through untouched. The empty Case Else makes that pass-through explicit.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)
            Select Case enmEditFlag
                Case EEditFlag.Appended
                    enmEditFlag = EEditFlag.Modified
                Case Else
            End Select
        End Sub

    End Class
End Namespace
