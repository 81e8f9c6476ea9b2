' Converts a version 3.1 user authentication setting into its version 4.2.1 counterpart by copying
' each section field by field, and passes flag values through Common.CCommon.ChengeBoolean into
' the Is-prefixed properties. ConvertItem is the entry point. It fills the destination's common
' mode, authentication mode, track mode and public user sections in turn, and calls the
' ConvertList overloads for the nested server data. The authentication mode step rebuilds two
' lists: a plain copy of the Active Directory domain list, and an authentication server list. The
' server list is filled from the server type only when the auth type is "Server", and is then
' padded to a fixed length. The converters read the source and write into a new or caller-supplied
' destination object.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataConvertV422
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV421

Namespace V31toV421.UserAuth
''' <summary>
''' CAuthSettingクラス
''' </summary>

Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定の各プロパティを変換先のアイテムへ設定する
    ''' "基のアイテムは変更しない"
    ''' </summary>
    ''' <param name="source">基のアイテム</param>
    ''' <param name="dest">変換先のアイテム</param>
    Public Shared Function ConvertItem( _
                ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting _
            , ByRef dest As v4.DataObjectV421.Device.UserAuth.CAuthSetting _
        ) As v4.DataObjectV421.Device.UserAuth.CAuthSetting

        ' Loop counter shared by the domain copy loop, the ActiveDirectory loop and the padding
        ' loop. Each For sets it afresh, so no value carries over between loops.
        Dim i As Integer = 0

        ' dest is ByRef, so when the caller passes Nothing its variable receives the new instance,
        ' and the returned object is that same instance. source and its nested sections are read
        ' without Nothing checks, so a missing section raises a NullReferenceException.
        If (dest Is Nothing) Then
            dest = New v4.DataObjectV421.Device.UserAuth.CAuthSetting
        End If

        ' The nested With blocks write into the sub-objects dest already holds, such as CommonMode
        ' and AuthMode. Only the two server lists below are replaced with new instances.
        With dest            '要素取出し

            '編集フラグ
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            '共有設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '認証モード
            Dim strAuthType As String
            With .AuthMode
                '認証/アカウントトラックモード
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    End With
                    ' These server fields are assigned as is. The Select below reads the source
                    ' ServerType, not this copied value.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The list is recreated on every call, so entries in a reused dest are dropped
                    ' rather than appended to. Every source domain entry is copied here with no
                    ' cap, unlike the server list below, which takes at most 19 of them.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))

                    Next i

                    ' Next free server slot number. It stays at 1 when no primary entry is added
                    ' and becomes 2 once entry 1 exists. The ActiveDirectory loop then raises it
                    ' by one for each domain entry added.
                    Dim iServerInfoIndex As Integer = 1

                    ' Whatever branch runs, this list ends with exactly 20 entries. For example,
                    ' ActiveDirectory with 3 domains gives 1 primary and 3 domain entries, the
                    ' index reaches 5, and padding adds slots 5 to 20 (16 entries), for a total of
                    ' 20. With 25 domains only 19 are taken, the index reaches 21 and no padding
                    ' runs.
                    .AuthenticationServerInfoList = New v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    '認証モードが「サーバー」の場合のみリスト再作成
                    If strAuthType = "Server" Then

                        ' A ServerType other than the three listed adds nothing and leaves
                        ' DefaultServer unchanged, so all 20 entries come from padding.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For ActiveDirectory the default server is the source's default
                                ' domain value. Nds and Ntlm instead point at "1", the primary
                                ' entry built from the server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iServerInfoIndex = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Takes only source positions 0 to 18, so that together with
                                    ' the primary entry the list holds at most 20 servers. Any
                                    ' further domains are skipped without notice.
                                    If i < 19 Then

                                        ' These entries keep the Index from the source domain
                                        ' info. Only the padding entries take their Index from
                                        ' iServerInfoIndex.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))

                                        iServerInfoIndex += 1 '一つずつ加算する

                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iServerInfoIndex = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iServerInfoIndex = 2
                            Case Else
                        End Select
                    End If  'AuthType

                    ' Total slot count for the server list: it is the upper bound of the padding
                    ' loop and the length the list reaches.
                    Dim c_AUTH_INFO_SEVER_MAX_COUNT As Integer = 20

                    ' Padding runs from iServerInfoIndex through 20 inclusive. With no server
                    ' entries (index 1) this adds twenty empty entries numbered 1 to 20. After an
                    ' Nds or Ntlm primary entry (index 2) it adds entries 2 to 20. When the index
                    ' has already passed 20, nothing is added.
                    If iServerInfoIndex <= c_AUTH_INFO_SEVER_MAX_COUNT Then
                        For i = iServerInfoIndex To c_AUTH_INFO_SEVER_MAX_COUNT

                            ' Padding entries are default objects with only Index set, as a
                            ' decimal string such as "7".
                            Dim AuthInfo As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            AuthInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(AuthInfo)

                        Next i
                    End If

                End With
            End With

            '認証・トラック数管理モード
            With .TrackMode
                ' Track mode and the plain public user values, Password included, are assigned
                ' directly with no conversion.
                .TrackType = source.TrackMode.TrackType
            End With

            '共通公開ユーザー設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                '制限あり機能
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With
                '合計印刷許可枚数
                With .TotalPrint
                    ' Limit values pass through unchanged, while their on/off flags go through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                '１色 / ２色印刷
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'カラー送信
                With .ColorSend
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        ' Returns the same object that the caller's dest variable now refers to.
        Return dest

    End Function


    ''' <summary>
    ''' ActiveDirectoryDomainInfo クラスをコピー
    ''' </summary>
    Public Shared Function ConvertList( _
            ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            , ByRef dest As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        'Nothingなら新規作成
        If (dest Is Nothing) Then
            ' ConvertItem always passes Nothing here, so each call from there builds a fresh copy.
            dest = New v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        '引数に値を設定(破壊的関数)
        With dest
            .Index = source.Index
            ' Entry is assigned as is here, whereas the overload that builds a server entry from
            ' domain info converts it with ChengeBoolean into IsEntryInfo.
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' <summary>
    ''' サーバー設定から認証サーバー情報を作成
    ''' </summary>
    Public Shared Function ConvertList( _
            ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting _
        ) As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo


        '新規作成
        Dim dest As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
        '値を設定
        With dest
            ' Always builds a new entry with Index "1" and IsEntryInfo True, so it fills the
            ' primary slot ahead of the domain and padding entries. An unmatched ServerType
            ' returns a default object, but ConvertItem calls this only for the three handled
            ' types.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    ' ServerName holds the identifying value for each type: the domain for
                    ' ActiveDirectory, the tree for Nds and the domain for Ntlm. The Nds context
                    ' goes only into NdsInfo.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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
                Case Else
            End Select

        End With

        Return dest

    End Function

    ''' <summary>
    ''' ActiveDirectoryDomainInfo クラスから認証サーバー情報を作成
    ''' </summary>
    Public Shared Function ConvertList( _
            ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo


        '新規作成
        Dim dest As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
        '値を設定
        With dest
            ' Index and domain come straight from the source domain info. The type is fixed to
            ' ActiveDirectory because ConvertItem uses this overload only in the ActiveDirectory
            ' branch.
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest

    End Function
    Private Shared Sub SetEditFlag( _
    ByRef enmEditFlag As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified

                enmEditFlag = v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified

        End Select
    End Sub


End Class

End Namespace
