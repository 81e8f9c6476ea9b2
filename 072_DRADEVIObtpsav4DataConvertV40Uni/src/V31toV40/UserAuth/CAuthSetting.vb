' Converts a V3.1 user authentication setting into its V4.0 form. ConvertItem walks the source
' section by section (common mode, authentication mode with its server setting, track mode and
' public user), copying values and turning string flags into Booleans through
' CCommon.ChengeBoolean. The three ConvertList overloads each convert one V3.1 item: a domain
' entry into a V4.0 domain entry, a server setting into a V4.0 authentication server entry, and a
' domain entry into a V4.0 authentication server entry. ConvertItem uses them to fill the domain
' list and a server list padded up to Index 20, and SetEditFlag stops new server entries from
' carrying the Deleted state.
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V31toV40.UserAuth
''' <summary>
''' Stateless: every member is Shared and works only on its arguments.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' １）認証設定の変換をする
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks>UnityMgtV32用に新規作成</remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting _
                                    , ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) As v4.DataObjectV40.Device.UserAuth.CAuthSetting

        ' Holds the source authentication type, which is tested later to decide whether a primary
        ' server entry is built.
        Dim strAuthType As String
        ' The Index the padding loop starts from: 1 when no server entry was built, otherwise one
        ' past the last entry built.
        Dim iFlg As Integer
        Dim iCnt As Integer = 0

        ' Because dest is ByRef, a newly created setting is also seen by the caller; an existing
        ' dest is overwritten in place and returned.
        If dest Is Nothing Then
            dest = New v4.DataObjectV40.Device.UserAuth.CAuthSetting()
        End If

        With dest

            ' データ状態
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' The nested With blocks write into sub-objects of dest (CommonMode, AuthMode,
            ' ServerSetting, FunctionLimit and so on) that this code never creates, so they must
            ' already exist on dest.
            With .CommonMode
                ' Limit Action
                .LimitAction = source.CommonMode.LimitAction
                ' No Authで印刷を許可するする
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                ' No AuthでPull Scanを許可する
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                ' 認証方式選択
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                ' ユーザー情報をマシン内で管理する
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                ' Auditronを利用する
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                ' 認証されていない場合、Allユーザーを適用する
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                ' ボックス管理者を利用する
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバー情報
                With .ServerSetting

                    With .FunctionLimit
                        ' Print
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        ' Scan
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        ' Fax Send
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        ' Copy
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        ' Print & Send
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        ' Box
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    End With


                    ' 認証サーバー種別
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    ' NT認証用ドメイン
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    ' Ntlm Domain情報
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    ' Nds Tree情報
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    ' Nds Context情報
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    ' 認証画面の表示設定
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    ' デフォルトドメイン
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    'NTドメイン情報
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    ' The domain list is replaced by a new one and every source domain entry is
                    ' copied one for one. Passing Nothing makes ConvertList create a new V4.0
                    ' entry for each, so no entry from an earlier dest is kept.
                    For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt), Nothing))
                    Next

                    iFlg = 1
                    '認証サーバー情報
                    .AuthenticationServerInfoList = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    ' Only the "Server" authentication type with a known server type gets a
                    ' primary entry with Index "1". Otherwise iFlg stays 1 and the list becomes
                    ' twenty blank entries.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For ActiveDirectory the default server is the default domain
                                ' name, whereas Nds and Ntlm below point at the primary entry's
                                ' Index "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iFlg = 2
                                ' This second pass over the same domain list turns each domain
                                ' into a server entry as well, so a domain appears in both lists.
                                For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries follow the primary one, so the
                                    ' list holds no more than 20 built entries. These entries keep
                                    ' the Index stored in the source entry, not iFlg.
                                    If iCnt < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
                                        iFlg = iFlg + 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iFlg = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iFlg = 2
                        End Select
                    End If
                    ' Pads the list with blank entries whose Index runs from iFlg to 20. For
                    ' example, ActiveDirectory with 3 domain entries leaves iFlg at 5, so blanks 5
                    ' to 20 follow, making 20 entries in all. With 25 domain entries only 19 are
                    ' taken, iFlg reaches 21 and nothing is padded.
                    If iFlg <= 20 Then
                        Dim objV40AuthenticationServerInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' Each blank entry gets only its Index, as text such as "7"; every other
                        ' field keeps the constructor's value.
                        For iCnt = iFlg To 20
                            objV40AuthenticationServerInfo = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objV40AuthenticationServerInfo.Index = iCnt.ToString
                            .AuthenticationServerInfoList.Add(objV40AuthenticationServerInfo)
                        Next
                    End If
                End With
            End With


            With .TrackMode
                ' ＩＣカード情報の取得方法
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public user values are copied unchanged except for the on/off flags, which go
            ' through ChengeBoolean, so an empty source flag ends up as False.
            With .PublicUserSetting
                ' Authentication Account
                .AuthNo = source.PublicUserSetting.AuthNo
                ' Authentication user
                .UserType = source.PublicUserSetting.UserType
                ' Address
                .Address = source.PublicUserSetting.Address
                ' User Name
                .UserName = source.PublicUserSetting.UserName
                ' OverWrite Password
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' Password
                .Password = source.PublicUserSetting.Password
                ' カード取得方法
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                ' Card ID
                .TrackID = source.PublicUserSetting.TrackID
                ' Card Name
                .TrackName = source.PublicUserSetting.TrackName

                ' 機能制限
                'Print
                With .FunctionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    ' Scan
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    ' Print & Send
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    ' Copy
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    ' Fax Send
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    ' Ｂｏｘ
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With
                'Develop Limit
                'Total Print Limit
                With .TotalPrint
                    ' Limit values are copied as they are; only the LimitOn, Print and Send flags
                    ' are converted to Booleans.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'B/W Print Limit
                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'Color Print Limit
                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'Send in Color Limit
                With .ColorSend
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies one domain entry field for field, including Entry, which is not converted. A Nothing
    ''' target makes a new entry, and ByRef passes it back to the caller too.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV31ActiveDirectoryDomainInfo As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                        , ByRef objV40ActiveDirectoryDomainInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If objV40ActiveDirectoryDomainInfo Is Nothing Then
            objV40ActiveDirectoryDomainInfo = New v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With objV40ActiveDirectoryDomainInfo
            ' No.
            .Index = objV31ActiveDirectoryDomainInfo.Index
            ' 登録状態
            .Entry = objV31ActiveDirectoryDomainInfo.Entry
            ' ドメイン名
            .ActiveDirectoryDomain = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
        End With

        Return objV40ActiveDirectoryDomainInfo
    End Function

    ''' <summary>
    ''' Builds the primary authentication server entry from the server setting: Index "1", marked as
    ''' entered, and named from the domain, tree or NTLM domain field that matches the server type.
    ''' An unknown server type returns a new entry with none of these fields set.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ServerSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objV40AuthenticationServerInfo As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objV40AuthenticationServerInfo
            Select Case objV30ServerSetting.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    ' The ActiveDirectoryInfo, NdsInfo and NtlmInfo sub-objects are written here
                    ' but not created, so they must already exist on a new entry.
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                    ' Runs on the new entry's EditFlag so that a Deleted value becomes Registered.
                    ' VB writes the ByRef property value back after the call.
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = objV30ServerSetting.NdsTree
                    .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                    .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                    SetEditFlag(.EditFlag)
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = objV30ServerSetting.NtlmDomain
                    .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                    SetEditFlag(.EditFlag)
                Case Else
            End Select
        End With

        Return objV40AuthenticationServerInfo

    End Function

    ''' <summary>
    ''' Turns one V3.1 domain entry into an ActiveDirectory server entry that keeps the source
    ''' Index. Unlike the primary entry, IsEntryInfo follows the source Entry text, so an empty
    ''' Entry gives False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim objV40AuthenticationServerInfo As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objV40AuthenticationServerInfo
            .Index = objV30ActiveDirectoryDomainInfo.Index
            .IsEntryInfo = CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return objV40AuthenticationServerInfo
    End Function

    ''' <summary>
    ''' Changes only Deleted to Registered, so a newly built entry is never marked for deletion; every
    ''' other flag is kept.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub

End Class
End Namespace
