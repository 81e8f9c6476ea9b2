' Maps a user-authentication configuration from the V30 model onto the V50 model. ConvertItem
' walks the source section by section (common mode, authentication mode with its server settings,
' track mode, shared user) and copies or converts each value, using CCommon for edit flags and
' string-to-Boolean conversion. The ConvertList overloads build list entries: one copies an Active
' Directory domain entry, one turns the primary server setting into server entry "1", and one
' turns an extra domain into a further server entry. SetEditFlag adjusts the edit flag of each
' server entry it builds. The authentication server list always ends up with exactly 20 entries,
' real ones first and numbered placeholders after.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Namespace V30toV50.UserAuth
    ''' <summary>
    '''     CAuthSettingの変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        '''     CAuthSettingの変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' 外部認証ユーザー管理機能仕様変更
            Const intServerMax_V40 As Integer = 19

            ' dest is ByRef, so a Nothing argument is replaced by a new object that the caller's
            ' variable also receives; an existing object is filled in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting()
            End If
            Dim serverType As String
            With dest
                ' Unmapped source flags come back as the V50 enum's default value (see
                ' GetEditFlag).
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' 共通モード
                With .CommonMode
                    ' LimitAction is copied as the same value with no translation, unlike the flag
                    ' strings below.
                    .LimitAction = source.CommonMode.LimitAction ' 使用制限

                    ' 許可印刷する
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    ' 許可プルスキャンする    
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' 認証方式選択
                With .AuthMode
                    ' serverType holds the authentication type, not the server type; the server
                    ' list further down is built only when this value is "Server".
                    serverType = source.AuthMode.AuthType
                    ' 認証方式
                    .AuthType = source.AuthMode.AuthType
                    ' サーバリスト
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    ' 認証するユーザーリスト
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    ' 共有ユーザーする
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    ' 管理者はボックス管理できる
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' 認証サーバー設定
                    With .ServerSetting
                        ' 機能制限
                        With .FunctionLimit
                            ' Each flag string goes through ChengeBoolean: empty or Nothing gives
                            ' False, "True"/"False" or numbers are parsed, any other text throws.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' CARC4.0に合わせる
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' The "2" fields are filled from the source's IsEnable* members
                                ' rather than from the strings converted above, and on this path
                                ' the only levels are "All" and "Off"; the shared-user section
                                ' below also uses "BlackOnly".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            ' Example: IsEnablePrint True gives EnablePrint2 "All"; False gives
                            ' "Off".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                        ' サーバー種別
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Active Directory ドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        ' NTLM ドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        ' NDS ツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        ' NDS コンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        ' パスワードで認証
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' デフォルトドメイン
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Active Directory ドメインリスト
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Every domain entry is copied into a new list whatever the authentication
                        ' type, and passing Nothing makes ConvertList create a separate object for
                        ' each; an empty source list adds nothing.
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' サーバー一覧
                        Dim serverNo As Integer = 1
                        ' A new list replaces any entries dest already held, so a second
                        ' conversion into the same object does not add to the list.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' If the type is anything but "Server", no real entries are added,
                        ' serverNo stays 1, and the list becomes 20 placeholders indexed 1 to 20.
                        If serverType = "Server" Then

                            ' A server type other than the three handled adds nothing and leaves
                            ' DefaultServer as it was.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the domain name
                                    ' itself, whereas Nds and Ntlm point to the index "1" of the
                                    ' primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The primary entry always gets Index "1"; serverNo then names
                                    ' the next free position.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    serverNo = 2
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domains are added, so with the primary entry
                                        ' there are at most 20 real entries. Example: 25 domains
                                        ' give entry 1 plus the first 19, serverNo ends at 21, and
                                        ' the other 6 are skipped.
                                        If i < intServerMax_V40 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            serverNo += 1
                                        End If
                                    Next
                                ' For Nds and Ntlm only the primary entry is added; the domain
                                ' list still appears in ActiveDirectoryDomainInfoList but produces
                                ' no server entries.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    serverNo = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    serverNo = 2
                            End Select
                        End If

                        ' Pads the list with empty entries indexed serverNo to 20. Example: the
                        ' primary server plus 3 domains gives serverNo 5, so indexes 5 to 20 add
                        ' 16 placeholders, 20 entries in all. With 19 or more domains serverNo is
                        ' 21 and no placeholder is added.
                        If serverNo <= intServerMax_V40 + 1 Then
                            Dim server As CAuthenticationServerInfo
                            For i As Integer = serverNo To intServerMax_V40 + 1
                                server = New CAuthenticationServerInfo
                                ' A placeholder's Index is its position as text; all other fields
                                ' keep the defaults of a new CAuthenticationServerInfo.
                                server.Index = i.ToString
                                .AuthenticationServerInfoList.Add(server)
                            Next i
                        End If


                    End With
                End With
                ' ジョブのアカウントトラック認証
                With .TrackMode
                    ' システムページのアカウント認証
                    .TrackType = source.TrackMode.TrackType
                End With
                ' 共有ユーザーの設定
                With .PublicUserSetting
                    ' The shared-user identity and account fields, including the password text,
                    ' are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo                 ' 認証番号
                    .UserType = source.PublicUserSetting.UserType          ' ユーザーの種別（ドメインユーザー、ローカルユーザー）
                    .Address = source.PublicUserSetting.Address                ' ユーザーのアドレス
                    .UserName = source.PublicUserSetting.UserName               ' ユーザー名
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword   ' パスワードを上書きする
                    .Password = source.PublicUserSetting.Password            ' パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType     ' トラック種別
                    .TrackID = source.PublicUserSetting.TrackID             ' トラックID
                    .TrackName = source.PublicUserSetting.TrackName           ' 部課名
                    ' 機能制限
                    With .FunctionLimit
                        ' These follow the same ChengeBoolean rules as the server function limits
                        ' above.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)   ' プリント
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)  ' スキャン
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)    ' プリントSend
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)      ' コピー
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)    ' ファクス送信
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)       ' ボックス

                        ' When printing is enabled, colour print permission gives "All", otherwise
                        ' monochrome permission gives "BlackOnly"; if neither is allowed
                        ' EnablePrint2 keeps its earlier value. Example: IsEnablePrint True,
                        ' ColorPrint.IsPrint False, BwPrint.IsPrint True gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send uses the colour and monochrome print permissions, not the
                        ' send permission, with the same three outcomes as printing.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan checks only colour send: when scanning is enabled but colour send
                        ' is not, the result is always "BlackOnly", with no monochrome check.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rule, so enabled copy with neither colour nor
                        ' monochrome print permission keeps EnablePrint2's earlier-value
                        ' behaviour: the field is left as it was.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule: enabled without colour send gives
                        ' "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                    ' トータル印刷枚数
                    With .TotalPrint
                        ' The page limit is copied as it is; whether it applies comes from the
                        ' LimitOn string.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit               ' 制限枚数
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With
                    ' モノクロ印刷
                    With .BwPrint
                        ' The V50 Print flags are set here, after the levels above, which read the
                        ' source's own Boolean members and so do not depend on this order.
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit       ' 制限枚数
                    End With
                    ' カラー印刷
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit      ' 制限枚数
                    End With
                    ' カラー送信
                    With .ColorSend
                        ' カラースキャン
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' The same object that dest now refers to is returned.
            Return dest
        End Function

        ''' <summary>
        ''' List変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            ' Called with Nothing from ConvertItem, so each domain gets its own new object; a
            ' non-Nothing dest is overwritten field by field.
            If dest Is Nothing Then
                dest = New CActiveDirectoryDomainInfo
            End If
            With dest
                ' Entry stays a string here, unlike the server-entry overload, which converts it
                ' to a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Server変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
            ' 認証サーバー情報を新しい形式に変換する
            Dim authInfo As CAuthenticationServerInfo = New CAuthenticationServerInfo

            ' Only the three handled server types fill the entry; any other type returns a blank
            ' entry with no Index. ConvertItem calls this only inside matching Case branches.
            With authInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The domain is stored both as the display server name and in the Active
                        ' Directory details.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The new entry's initial EditFlag decides the result: Registered becomes
                        ' Appended, any other value stays.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree name serves as the server name, and the context is kept
                        ' only in the Nds details.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the domain serves as the server name.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With
            Return authInfo
        End Function

        ''' <summary>
        ''' Server変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
            ' 認証サーバー情報を新しい形式に変換する
            Dim authInfo As CAuthenticationServerInfo = New CAuthenticationServerInfo
            With authInfo
                ' The entry keeps the source's Index instead of its position in the list, so its
                ' number depends on how the source numbered its domains.
                .Index = source.Index
                ' An empty Entry string gives False, so the server entry counts as not registered.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return authInfo
        End Function

        ''' <summary>
        '''     機能に対するEditFlagを設定するメソッド
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <remarks>外部認証ユーザー管理機能に対する設定を行う</remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            ' ベースとなったEditFlagの値(Set前の値)で条件分岐
            Select Case enmEditFlag
                ' Only Registered is changed, to Appended; every other value is left as it was.
                ' When the argument is a property such as .EditFlag, VB passes a copy and writes
                ' it back after the call, so the change reaches the entry.
                Case CEnumDefine.EEditFlag.Registered
                    ' "NoEdit(4)"の状態から取得したServerTypeを対象にEditFlagに対する"NoEdit"を設定した場合
                    ' とあるiniファイルにNoEditはないため
                    ' "ADD(1)"を設定
                    enmEditFlag = CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
