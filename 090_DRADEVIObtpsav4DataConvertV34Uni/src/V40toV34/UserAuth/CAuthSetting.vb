' Converts V40 user-authentication settings into V34 form. ConvertItem walks the source one
' section at a time: common mode, auth mode with its server settings, track mode, and public-user
' settings. It copies text values as they are and turns flag text into Booleans through
' CCommon.ChengeBoolean. It also builds an authentication server list that always holds 20
' entries: real server entries come first, built by the ConvertList overloads, and blank numbered
' entries fill the rest. SetEditFlag lifts a NotRegistered flag on each newly built server entry
' to Modified.
Namespace V40toV34.UserAuth

    Public Class CAuthSetting

#Region "Public Function"

        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                     ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) As DataObjectV34.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0
            ' Callers may pass an existing dest to fill, or Nothing to get a new one; either way
            ' the same object is returned. The With blocks below write into dest's nested members
            ' without creating them, so those members must already exist. Every source member read
            ' below is dereferenced without a null check.
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.CAuthSetting()
            Dim authType As String
            Dim obj As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '■CommonMode
                With .CommonMode
                    '制限動作
                    .LimitAction = source.CommonMode.LimitAction

                    '未認証印刷
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    '未認証プルスキャン
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '■AuthMode
                With .AuthMode
                    '認証機能
                    authType = source.AuthMode.AuthType
                    ' The auth type is also kept in the local authType, because inside the nested
                    ' With .ServerSetting block below a leading dot no longer reaches AuthMode.
                    .AuthType = source.AuthMode.AuthType

                    'リスト
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    '使用ユーザー
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    '一般ユーザー
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    'Boxアドミン
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    '■ServerSetting
                    With .ServerSetting
                        '■FunctionLimit
                        With .FunctionLimit
                            'プリント
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                            'スキャン
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                            'ファクス送信
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

                            'コピー
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

                            'プリント/送信
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

                            'Box
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With
                        'サーバータイプ
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        'アクティブディレクトリドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        'NTLMドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        'NDSツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        'NDSコンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        'パスワードを使用して認証、パスワードなしで認証
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        'デフォルトドメイン
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'アクティブディレクトリドメイン情報
                        .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Copies each domain entry one-to-one through the two-argument
                        ' ConvertList. The list is replaced first, so entries left over from a
                        ' reused dest are dropped. An empty source list adds nothing, because the
                        ' loop runs from 0 to -1.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                        Next

                        '認証サーバー情報
                        Dim intCount As Integer = 1
                        Dim strServerType As String
                        ' intCount is the next server index to fill. It starts at 1, so if no real
                        ' entry is added, the padding below creates indexes "1" through "20".
                        .AuthenticationServerInfoList = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Real server entries are added only when the auth type is "Server". For
                        ' any other auth type, or an unrecognized server type, the list is made up
                        ' only of the 20 padding entries.
                        If authType = "Server" Then
                            '認証機能がサーバーの場合
                            strServerType = source.AuthMode.ServerSetting.ServerType

                            'デフォルトサーバー
                            Select Case strServerType
                                Case "ActiveDirectory"
                                    ' For ActiveDirectory the default server is the default domain
                                    ' name. Entry 1 is built from the server setting itself, and
                                    ' the domain list follows after it.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    'リスト
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Entry 1 is now filled, so padding or further entries start
                                    ' at 2.
                                    intCount = 2
                                    ' 認証サーバー情報
                                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Copies at most 19 domains (positions 0 to 18), so
                                        ' together with entry 1 the list never exceeds 20. For
                                        ' example, 25 domains give 19 copies and intCount ends at
                                        ' 21, so no padding is added.
                                        If index < 19 Then
                                            ' This one-argument overload takes Index from the
                                            ' domain's own Index, not from its position in the
                                            ' list.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                            intCount += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm produce a single server entry, so the default
                                    ' server is entry "1".
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                            End Select
                        End If

                        ' Example: ActiveDirectory with 3 domains leaves intCount at 5, so blank
                        ' entries "5" to "20" are added, giving 1 + 3 + 16 = 20 entries.
                        If intCount <= 20 Then
                            For index = intCount To 20
                                ' Each padding entry is a fresh object with only Index set, stored
                                ' as a string.
                                obj = New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                obj.Index = index.ToString()
                                .AuthenticationServerInfoList.Add(obj)
                            Next
                        End If

                    End With

                End With

                '■TrackMode
                With .TrackMode
                    '区別
                    .TrackType = source.TrackMode.TrackType
                End With

                '■一般ユーザー設定
                With .PublicUserSetting
                    '認証No
                    .AuthNo = source.PublicUserSetting.AuthNo

                    'ユーザータイプ
                    .UserType = source.PublicUserSetting.UserType

                    'アドレス
                    .Address = source.PublicUserSetting.Address

                    'ユーザー名
                    .UserName = source.PublicUserSetting.UserName

                    'パスワード上書き
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    'パスワード
                    .Password = source.PublicUserSetting.Password

                    '対象トラック区別
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType

                    'トラックID
                    .TrackID = source.PublicUserSetting.TrackID

                    'トラック名
                    .TrackName = source.PublicUserSetting.TrackName

                    '■FunctionLimit
                    With .FunctionLimit
                        'プリント
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)

                        'スキャン
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                        'プリント/送信
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                        'コピー
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                        'ファクス送信
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        'Box
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    '■TotalPrint
                    With .TotalPrint
                        '制限
                        .Limit = source.PublicUserSetting.TotalPrint.Limit

                        '制限On
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '■白黒プリント
                    With .BwPrint
                        '制限On
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)

                        'プリント
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)

                        '制限
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '■カラープリント
                    With .ColorPrint
                        '制限On
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                        'プリント
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                        '制限
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '■カラー送信
                    With .ColorSend
                        'カラー送信
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            ' In the sections above, limits, passwords, IDs and names are copied as text without
            ' conversion. Only the flag fields go through ChengeBoolean, so a missing flag becomes
            ' False.
            Return dest
        End Function

        ''' <summary>
        ''' アクティブドメインリストの変換
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies Index, Entry and the domain name without any conversion. The same ByRef
            ' pattern as ConvertItem applies: pass Nothing to get a new object.
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                '番号
                .Index = source.Index

                'エントリー情報有無
                .Entry = source.Entry

                'アクティブディレクトリドメイン
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 認証サーバーリストの変換
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim serverSetting As New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With serverSetting
                ' The server type decides which V34 sub-info is filled. An unrecognized type
                ' returns the new object with nothing set here.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        '既にFlag情報を取り込め済みの場合(MasterTemplate)
                        .Index = "1"
                        ' An entry built from the server setting always gets Index "1" and is
                        ' marked as having entry info. That is why ConvertItem places it first.
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        ' Writes into ActiveDirectoryInfo without creating it, so the new V34
                        ' object must provide that member.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Lifts the fresh entry's flag from NotRegistered to Modified; any other
                        ' starting value is kept.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        '既にFlag情報を取り込め済みの場合(MasterTemplate)
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree name serves as the server name, while the context is
                        ' stored only in NdsInfo.
                        .ServerName = source.NdsTree

                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        '既にFlag情報を取り込め済みの場合(MasterTemplate)
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the domain name serves as both the server name and the NtlmInfo
                        ' domain.
                        .ServerName = source.NtlmDomain

                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return serverSetting
        End Function

        ''' <summary>
        ''' 認証サーバーリストの変換
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim serverSetting As New DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With serverSetting
                .Index = source.Index
                ' Entry text is converted to a Boolean, so an empty Entry marks the server as
                ' having no entry info.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return serverSetting
        End Function

#End Region

#Region "Private Function"

        ''' <summary>
        ''' Changes only NotRegistered to Modified; every other value is left as it is. A property
        ''' passed ByRef is copied back after the call, so the change reaches the caller's EditFlag.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub

#End Region

    End Class

End Namespace
