' Converts a version 3.1 user authentication settings object into its version 5.11s counterpart,
' field by field. ConvertItem is the entry point. It fills or creates the destination, then copies
' common mode, auth mode, server settings, track mode and public-user settings. It calls the
' ConvertList overloads to turn each Active Directory domain entry, and the single flat server
' setting, into list items. The authentication server list is always rebuilt to exactly 20
' entries: generated entries first when the auth type is "Server", then empty numbered entries.
' SetEditFlag is applied to each server entry built from source data, turning Appended into
' Modified.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV511s.Common
Namespace V31toV511s.UserAuth

''' <summary>
''' ユーザー認証設定クラスの変換を行う
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' 値設定関数
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換済設定情報</param>
    ''' <returns>設定済設定情報</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DataObjectV511s.Device.UserAuth.CAuthSetting) As DataObjectV511s.Device.UserAuth.CAuthSetting

        ' idx is shared by the domain-list copy, the server-list loop and the padding loop; each
        ' For statement resets it, so no value carries over between them.
        Dim idx As Integer = 0

        ' Passing Nothing lets the method allocate the result; because dest is ByRef, the caller's
        ' variable then refers to the new object, which is also returned. An existing dest is
        ' overwritten in place, and its two lists are replaced with new instances below rather
        ' than appended to.
        If dest Is Nothing Then

            dest = New DataObjectV511s.Device.UserAuth.CAuthSetting

        End If

        ' source and every nested source object read below must be non-null. The destination's
        ' nested objects (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
        ' PublicUserSetting and its groups) are written without being created here, so they must
        ' already exist on dest.
        With dest


            ' 編集フラグ 
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' Ver3.5バージョンアップ項目：共通動作モード 
            With .CommonMode
                ' リミット
                .LimitAction = source.CommonMode.LimitAction
                ' NoAuthPrint
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                ' NoAuthPullScan
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            End With

            ' Ver3.5バージョンアップ項目：運用設定 
            With .AuthMode

                ' 運用管理方式 
                Dim strAuthType As String = source.AuthMode.AuthType
                ' The raw auth type string kept in strAuthType decides below whether server
                ' entries are generated; the comparison with "Server" is case-sensitive.
                .AuthType = source.AuthMode.AuthType

                ' リスト
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                ' 割当済認証ユーザ
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                ' パブリックユーザー 
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                ' BOX管理者 
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                ' Ver3.5バージョンアップ項目：サーバー設定 
                With .ServerSetting
                    'ファンクションリミット
                    With .FunctionLimit
                        ' 印刷 
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        ' スキャン 
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        ' Fax送信 
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        ' コピー 
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        ' 印刷送信 
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        ' BOX 
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    End With

                    ' サーバータイプ 
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    ' ActiveDirectoryドメイン 
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    ' Domain(NTLM)
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    ' NDSツリー 
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    ' NDSコンテキスト 
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    ' アクティブディレクトリ認証でパスワードも認証する 
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    ' デフォルトActiveDirectoryドメイン
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' Active Directoryドメイン情報 
                    .ActiveDirectoryDomainInfoList = New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    ' Each source domain entry is copied one-to-one with no count limit, unlike
                    ' the server list below; an empty source list leaves an empty destination
                    ' list.
                    For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        With .ActiveDirectoryDomainInfoList
                            ' Nothing is passed as dest, so ConvertList allocates a new item for
                            ' every entry.
                            .Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx), Nothing))
                        End With
                    Next

                    ' 認証サーバー設定 
                    Dim iNextIndex As Integer = 1
                    ' iNextIndex is the first index number the padding loop will use; it stays 1
                    ' when no server entries are generated.
                    .AuthenticationServerInfoList = New DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    ' When the auth type is not "Server", or the server type matches none of the
                    ' three cases, nothing is added and DefaultServer keeps its previous value.
                    ' The list then ends up as 20 empty entries indexed "1" to "20".
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' デフォルトサーバー 
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The entry built from ServerSetting itself always takes index
                                ' "1", so padding for this case starts at 2 before the domain
                                ' entries are counted.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iNextIndex = 2
                                ' Domain entries follow and keep their own source Index values.
                                ' Only the first 19 are taken, so with the index-1 entry at most
                                ' 20 slots are used. Example: 3 domains give the index-1 entry
                                ' plus three domain entries, iNextIndex becomes 5, and padding
                                ' adds 5 through 20, for 20 in total. With 25 domains, 19 are
                                ' added, iNextIndex reaches 21 and no padding is added.
                                For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If idx < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                                        iNextIndex += 1
                                    End If
                                Next
                            Case "Nds"
                                ' デフォルトサーバー 
                                .DefaultServer = "1"
                                ' NDS and NTLM produce only the single index-1 entry with
                                ' DefaultServer fixed at "1", so padding starts at 2 and fills 19
                                ' slots.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iNextIndex = 2
                            Case "Ntlm"
                                ' デフォルトサーバー 
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iNextIndex = 2
                        End Select
                    End If

                    ' 残りを未登録の認証サーバー設定で埋める 
                    If iNextIndex <= 20 Then
                        ' The guard skips padding only when iNextIndex is 21, which only the
                        ' Active Directory case with 19 or more domains reaches. Every path
                        ' therefore yields exactly 20 entries.
                        For idx = iNextIndex To 20
                            Dim emptyServerInfo As New DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                            ' Padding entries carry only their index number as a string. Other
                            ' fields keep the defaults of a new CAuthenticationServerInfo, and
                            ' SetEditFlag is not applied to them.
                            emptyServerInfo.Index = idx.ToString()
                            .AuthenticationServerInfoList.Add(emptyServerInfo)
                        Next
                    End If

                End With

            End With

            ' Ver3.5バージョンアップ項目：トラック操作モード 
            With .TrackMode
                ' トラックタイプ 
                .TrackType = source.TrackMode.TrackType

            End With
            ' パブリックユーザー設定 
            With .PublicUserSetting
                ' 認証番号 
                .AuthNo = source.PublicUserSetting.AuthNo
                ' ユーザータイプ 
                .UserType = source.PublicUserSetting.UserType
                ' アドレス 
                .Address = source.PublicUserSetting.Address
                ' ユーザー名 
                .UserName = source.PublicUserSetting.UserName
                ' パスワード上書き 
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' パスワード 
                .Password = source.PublicUserSetting.Password

                ' Ver3.5バージョンアップ項目：パブリックユーザー設定 
                ' 対象トラックタイプ 
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                ' トラックID 
                .TrackID = source.PublicUserSetting.TrackID
                ' トラック名称 
                .TrackName = source.PublicUserSetting.TrackName

                ' Ver3.5バージョンアップ項目：パブリックユーザー設定 
                With .FunctionLimit
                    ' 印刷 
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    ' スキャン 
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    ' 印刷送信 
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    ' コピー 
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    ' Fax送信 
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    ' BOX 
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With

                ' The print limit groups below copy counters directly and convert on/off values
                ' with CCommon.ChengeBoolean, following the same pattern as the function limits
                ' above.
                With .TotalPrint
                    ' 累積値 
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    ' 制限機能の有効 
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    ' 制限機能の有効 
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    ' プリント有効 
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    ' 累積値 
                    .Limit = source.PublicUserSetting.BwPrint.Limit

                End With
                With .ColorPrint
                    ' 制限機能の有効 
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    ' プリント有効 
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    ' 累積値 
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' Only the send permission is carried over for colour sending; no limit value is
                ' copied for this group.
                With .ColorSend
                    ' カラー送信許可 
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With

        ' Returns the same object that the caller's dest variable now refers to.
        Return dest

    End Function

    ''' <summary>
    ''' 値設定関数: Active Directoryドメイン情報
    ''' </summary>
    ''' <param name="source">Active Directoryドメイン情報(変換元)</param>
    ''' <param name="dest">Active Directoryドメイン情報(変換後)</param>
    ''' <returns></returns>
    ''' <remarks>データ個数が多いパターンだと、既存だけでなく追加分でも利用するため一個一個変換を提供する</remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        , ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' ConvertItem calls this with Nothing, so a new item is created each time. The three
        ' fields are copied unchanged, and Entry keeps its source form here, while the server-list
        ' overload converts it to a Boolean.
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            ' インデックス 
            .Index = source.Index
            ' エントリ 
            .Entry = source.Entry
            ' ActiveDirectoryドメイン 
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With
        Return dest
    End Function

    ''' <summary>
    ''' 値設定関数: 認証サーバー設定: Vercion5.11
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>引数や返却値があり間違いではないのかも知れないが置き換えでシグネチャ変更が降りやすい分離に対して安易な呼び出しを避けるため分離</remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CServerSetting _
        ) As DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds the index-1 server entry from the flat server settings; the server name comes
        ' from the domain, NDS tree or NTLM domain depending on the type. The code relies on a new
        ' CAuthenticationServerInfo already holding ActiveDirectoryInfo, NdsInfo and NtlmInfo
        ' objects.
        Dim retAuthenticationServerInfo As New DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With retAuthenticationServerInfo
            ''サーバータイプ 
            Select Case source.ServerType
                ' Server type strings are matched case-sensitively, the same way as in
                ' ConvertItem, so the two must stay in step.
                Case "ActiveDirectory"

                    ''ADの場合はindex 1
                    .Index = "1"
                    ''登録内容をありで登録
                    .IsEntryInfo = True
                    ''サーバータイプをActiveDirectoryで登録
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                    ' 編集フラグ 変換先のプロパティに設定する値取得 値が1の場合は4でなく1なのでその補正
                    SetEditFlag(.EditFlag)

                Case "Nds"

                    ''NDSの場合はindex 1
                    .Index = "1"
                    ''登録内容をありで登録
                    .IsEntryInfo = True
                    ''サーバータイプをNDSで登録
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext

                    ' 編集フラグ 変換先のプロパティに設定する値取得 値が1の場合は4でなく1なのでその補正
                    SetEditFlag(.EditFlag)


                Case "Ntlm"

                    ''NTLMの場合はindex 1
                    .Index = "1"
                    ''登録内容をありで登録
                    .IsEntryInfo = True
                    ''サーバータイプをNTLMで登録
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain

                    ' 編集フラグ 変換先のプロパティに設定する値取得 値が1の場合は4でなく1なのでその補正
                    SetEditFlag(.EditFlag)

                ' An unrecognised server type returns the entry with only its constructor
                ' defaults. ConvertItem never reaches this branch, because it calls this overload
                ' only for the three matched types.
                Case Else
                    ''その他の場合は処理しない

            End Select

        End With

        Return retAuthenticationServerInfo

    End Function

    ''' <summary>
    ''' 値設定関数: 認証サーバー設定: Active Directoryドメイン設定 分
    ''' </summary>
    ''' <param name="source">変換元情報</param>
    ''' <returns></returns>
    ''' <remarks>引数や返却値があり間違いではないのかも知れないが置き換えでシグネチャ変更が降りやすい分離に対して安易な呼び出しを避けるため分離</remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Turns one Active Directory domain entry into a server list entry. Unlike the index-1
        ' entry, Index comes from the source, and IsEntryInfo follows the source Entry value
        ' through CCommon.ChengeBoolean instead of being forced True.
        Dim retAuthenticationServerInfo As New DataObjectV511s.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With retAuthenticationServerInfo

            ''ADの場合は登録されているインデックスでIndexを設定
            .Index = source.Index
            ''登録内容を登録
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            ''サーバータイプをActiveDirectoryで登録
            .ServerType = "ActiveDirectory"
            ' For domain entries the server name and the Active Directory domain are the same
            ' source value.
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            ' 編集フラグ 変換先のプロパティに設定する値取得 値が1の場合は4でなく1なのでその補正
            SetEditFlag(.EditFlag)

        End With

        Return retAuthenticationServerInfo

    End Function


    ''' <summary>
    ''' 値設定関数: 編集フラグ 
    ''' </summary>
    ''' <param name="enmEditFlag">変換済認証サーバー設定の編集フラグ プロパティに設定する値取得 値が1の場合は4でなく1なのでその補正をおこなう
    ''' </param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag)
        ' EditFlag is passed ByRef, so the changed value is written back to the entry's property.
        ' Only Appended is replaced by Modified; any other value, including whatever a new entry
        ' starts with, is kept.
        Select Case enmEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub
End Class

End Namespace
