' Converts a V3.2 device authentication setting into its V7.0 form. ConvertItem walks the source
' section by section. It copies plain fields, turns V3.2 string flags into Booleans through the
' shared CCommon helpers, and derives the V7.0 per-function permission strings "All", "BlackOnly"
' and "Off". The ConvertList overloads build child entries: a copied Active Directory domain
' entry, the first authentication server entry built from the top-level server setting, and one
' further server entry per Active Directory domain. The server list is then padded with index-only
' placeholders up to Index 20, and SetEditFlag turns NotRegistered on each new server entry into
' Appended.
Imports System

Imports SourceV32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports SourceV70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports Common = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V32toV70.Common

Namespace V32toV70.UserAuth

    ''' <summary>本体機器認証設定情報のデータバージョンを変換するクラスです。（Unity：V3.2→V7.0）</summary>
    Public Class CAuthSetting

#Region "生成・破棄"

        ' (なし)

#End Region

#Region "変換"

        ''' <summary>本体機器認証設定情報V3.2を、本体機器認証設定情報V7.0にコピーする</summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks>
        ''' 追加されたデータ項目には初期値をコピーする。
        ''' </remarks>
        Public Shared Function ConvertItem(source As SourceV32.CAuthSetting, ByRef dest As SourceV70.CAuthSetting) As SourceV70.CAuthSetting
            ' i is shared by all three loops in ConvertItem and is reset by each For statement.
            Dim i As Integer = 0
            Dim strAuthType As String

            '-------------------------------------------------------------------------------
            ' コピー先の生成
            '-------------------------------------------------------------------------------
            If dest Is Nothing Then dest = New SourceV70.CAuthSetting()


            ' Assignments below write into dest's nested objects (CommonMode, AuthMode,
            ' ServerSetting, PublicUserSetting and their children), which are not created here, so
            ' they must already exist on dest. Only the two server-setting lists are replaced with
            ' new objects. Every source section is also read without a Nothing check.
            With dest

                '-------------------------------------------------------------------------------
                ' .EditFlag  編集状況フラグ
                '-------------------------------------------------------------------------------
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '-------------------------------------------------------------------------------
                ' .CommonMode  本体機能制限設定
                '-------------------------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction			  ' 制限動作
                    ' ChengeBoolean maps an empty V3.2 string to False. Any other text goes
                    ' through CBool, so unparseable text throws and stops the whole conversion.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)           ' 認証なしプリントオン
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)        ' 認証なしプルスキャンオン
                End With ' .CommonMode

                '-------------------------------------------------------------------------------
                ' .AuthMode  認証タイプ
                '-------------------------------------------------------------------------------
                With .AuthMode

                    ' The authentication type is kept in a local so that the server-list step,
                    ' deep inside the ServerSetting block, can test it without going back through
                    ' source.AuthMode.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType						          ' 認証タイプ
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)                    ' リストオン
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser				  ' 認証ユーザーID
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)                            ' パブリックユーザー
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)                               ' Boxを管理者にする

                    With .ServerSetting
                        ' intRange counts the real server entries and ends one past the last of
                        ' them. It is then used as the first Index given to a placeholder.
                        Dim intRange As Integer

                        '機能制限
                        With .FunctionLimit
                            ' These V7.0 Booleans come from the V3.2 string flags. The permission
                            ' strings further down instead read the source's separate IsEnable*
                            ' properties.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)                      ' 印刷してもよい
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)                        ' 送信してもよい
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)                 ' FAX送信してもよい
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)                        ' コピーしてもよい
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)              ' 印刷送信してもよい
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)                          ' 個人ボックスを使用してもよい
                            ' Copied as is, with no ChengeBoolean step, unlike the neighbouring
                            ' flags.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            'V7
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' Under the server setting each permission has only two levels: a
                                ' True source flag gives "All", and anything else gives "Off".
                                ' Colour and mono settings are not consulted here, unlike in the
                                ' public-user block.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType								                       ' 認証方式
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain					           ' ドメイン／ワークグループ
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain							                           ' ドメイン名
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree							                               ' ディレクトリツリー
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext							                               ' ネームコンテキスト
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword		       ' SSL暗号化ありで認証する
                        'V4 - V7多言語対応関連
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, so converting into a reused dest
                        ' does not pile up domain entries.
                        .ActiveDirectoryDomainInfoList = New SourceV70.Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Nothing is passed to the ByRef overload, so each source domain gets
                            ' its own new V7.0 domain entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' 認証サーバー情報
                        intRange = 1
                        ' Also a new list, so earlier server entries in a reused dest are dropped
                        ' before this one is built.
                        .AuthenticationServerInfoList = New SourceV70.Parameter.CAuthenticationServerInfoList()
                        ' Server entries are built only when the type is exactly "Server". With
                        ' any other type, or an unlisted ServerType, intRange stays 1 and the list
                        ' becomes 20 placeholders indexed 1 to 20.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The top-level domain becomes the first entry. Up to 19
                                    ' domain-list entries follow, so the list holds at most 20
                                    ' real entries. For example, 3 domains end with intRange 5 and
                                    ' placeholders 5 to 20, while 25 domains end with intRange 21
                                    ' and no placeholders.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRange = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' i < 19 admits list positions 0 to 18. Each admitted
                                        ' entry keeps the Index carried by its source item, and
                                        ' intRange only counts it.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intRange += 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' For Nds, the entry built by ConvertList sets only
                                    ' IsEntryInfo = False and the edit flag, and placeholders then
                                    ' start at Index 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRange = 2

                                Case "Ntlm"
                                    ' The Ntlm domain becomes entry Index 1, and placeholders fill
                                    ' Index 2 to 20.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRange = 2

                            End Select
                        End If

                        ' 残りの認証サーバー情報を初期値で追加
                        Dim obServerInfo As SourceV70.Parameter.CAuthenticationServerInfo
                        ' Placeholders run from intRange to 20 inclusive and carry only their
                        ' Index. Once intRange reaches 21, none are added. With Nds or Ntlm, 19
                        ' placeholders (2 to 20) follow the single entry.
                        If intRange <= 20 Then
                            For i = intRange To 20
                                obServerInfo = New SourceV70.Parameter.CAuthenticationServerInfo()
                                ' Index is held as text, so the counter is converted. For example,
                                ' i = 7 gives "7".
                                obServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(obServerInfo)
                            Next
                        End If
                    End With

                End With ' .AuthMode

                '-------------------------------------------------------------------------------
                ' .TrackMode  課金管理
                '-------------------------------------------------------------------------------
                .TrackMode.TrackType = source.TrackMode.TrackType                                                      ' 課金管理

                '-------------------------------------------------------------------------------
                ' .PublicUserSetting  パブリックユーザー設定
                '-------------------------------------------------------------------------------
                With .PublicUserSetting
                    ' Public-user identity, password and tracking fields are copied verbatim, with
                    ' no format change.
                    .AuthNo = source.PublicUserSetting.AuthNo                                                                       '認証アカウント番号
                    .UserType = source.PublicUserSetting.UserType                                                                   'ユーザータイプ
                    .Address = source.PublicUserSetting.Address                                                                     'LDAPサーバから取得したアドレス
                    .UserName = source.PublicUserSetting.UserName                                                                   'ログインユーザー名
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword                                                 '既存ペスワードを上書き変更する
                    .Password = source.PublicUserSetting.Password                                                                   'パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType                                                     '課金管理タイプ
                    .TrackID = source.PublicUserSetting.TrackID                                                                     '部門ID
                    .TrackName = source.PublicUserSetting.TrackName                                                                 '部門名

                    '機能制限
                    With .FunctionLimit
                        ' As in the server block, these Booleans come from V3.2 strings, while the
                        ' permission strings below read the source's IsEnable* and IsPrint/IsSend
                        ' properties.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)                   ' 印刷してもよい
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)                     ' 送信してもよい
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)           ' 印刷送信してもよい
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)                     ' コピーしてもよい
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)              ' FAX送信してもよい
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)                       ' 個人ボックスを使用してもよい
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'V7
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Colour takes priority over mono: ColorPrint.IsPrint True gives
                            ' "All", and otherwise BwPrint.IsPrint True gives "BlackOnly". For
                            ' example, print enabled with colour off and mono on gives
                            ' "BlackOnly". If neither is True, EnablePrint2 keeps whatever value
                            ' dest already had. Both checks read the source, so they do not depend
                            ' on the dest colour and mono blocks filled further down.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Print-send follows the same colour-then-mono rule as print,
                            ' including leaving the value as it was when neither source flag is
                            ' True.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If


                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan looks only at ColorSend.IsSend: True gives "All", and anything
                            ' else gives "BlackOnly". An enabled scan therefore always receives a
                            ' value.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy is judged by the print colour settings, not by any
                            ' copy-specific colour flag, and uses the same colour-then-mono order
                            ' as print.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax send, like scan, is judged by ColorSend.IsSend alone and falls
                            ' back to "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    With .TotalPrint
                        ' The page limit is copied unchanged. Only the on/off switch next to it
                        ' needs string-to-Boolean conversion.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit							                       ' 総印刷ページ数の上限
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)                         ' 総印刷ページ数の上限を設ける
                    End With

                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)                            ' モノクロ印刷のページ数の上限を設ける
                        ' Both the switch and the print flag here come from V3.2 strings, so an
                        ' empty source value turns them off.
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)                                ' モノクロ印刷する
                        .Limit = source.PublicUserSetting.BwPrint.Limit							                       ' モノクロ印刷のページ数の上限
                    End With

                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)                            ' フルカラー印刷のページ数の上限を設ける
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)                                ' フルカラー印刷する
                        .Limit = source.PublicUserSetting.ColorPrint.Limit							                       ' フルカラー印刷のページ数の上限
                    End With

                    ' ColorSend has only the send flag to carry over.
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)                                ' フルカラーで送信する

                End With  ' .PublicUserSetting

            End With  ' dest

            Return dest

        End Function


        ''' <summary>本体機器認証設定情報V3.2のDomainをデバイス管理情報V7.0にコピーする</summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks>
        ''' 追加されたデータ項目には初期値をコピーする。
        ''' </remarks>
        Public Shared Function ConvertList(source As SourceV32.Parameter.CActiveDirectoryDomainInfo, ByRef dest As SourceV70.Parameter.CActiveDirectoryDomainInfo) As SourceV70.Parameter.CActiveDirectoryDomainInfo

            ' When dest is Nothing a new entry is created, and because dest is ByRef the caller's
            ' variable receives it as well. Index, Entry and domain are then copied with no
            ' conversion, so Entry stays text.
            If dest Is Nothing Then dest = New SourceV70.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the first authentication server entry from the V3.2 top-level server setting, and
        ''' ServerType decides which fields are filled. For any type other than the three cases, the
        ''' entry keeps only its constructor defaults, and its edit flag is not adjusted either.
        ''' </summary>
        Public Shared Function ConvertList(source As SourceV32.Parameter.CServerSetting) As SourceV70.Parameter.CAuthenticationServerInfo
            Dim obDest As New SourceV70.Parameter.CAuthenticationServerInfo

            With obDest

                Select Case source.ServerType

                    Case "ActiveDirectory"
                        '第一階層のActive Directory情報をIndex=1,Entry=on,Server名として取得
                        .Index = "1"
                        .IsEntryInfo = True
                        ' For Active Directory the domain name doubles as the server name and is
                        ' also stored in the nested Active Directory info.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        ' For Nds only the entry marker and edit flag are set. Index, server name
                        ' and server type keep their defaults.
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the Ntlm domain doubles as the server name, mirroring the
                        ' Active Directory case.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)

                End Select

            End With

            Return obDest

        End Function


        ''' <summary>
        ''' Builds one further Active Directory server entry from a V3.2 domain item. Unlike the
        ''' first entry, IsEntryInfo comes from the item's Entry string, so an empty Entry gives
        ''' False and the entry is not marked.
        ''' </summary>
        Public Shared Function ConvertList(source As SourceV32.Parameter.CActiveDirectoryDomainInfo) As SourceV70.Parameter.CAuthenticationServerInfo
            Dim obDest As New SourceV70.Parameter.CAuthenticationServerInfo() With {
                    .Index = source.Index,
                    .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
                   .ServerType = "ActiveDirectory",
                   .ServerName = source.ActiveDirectoryDomain
                    }
            ' Set after the initializer on the nested info object already present on the new
            ' entry, which is not created here.
            obDest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            ' Applied last, so the flag the constructor gave the entry is the one adjusted.
            SetEditFlag(obDest.EditFlag)

            Return obDest

        End Function


        ''' <summary>
        ''' Turns NotRegistered into Appended and leaves every other value as it was. Callers pass a
        ''' property such as .EditFlag, and VB's copy-in/copy-out for ByRef property arguments
        ''' writes the changed value back to that property.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag)

            With enmEditFlag

                Select Case enmEditFlag
                    Case bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        enmEditFlag = bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended

                End Select

            End With

        End Sub

#End Region

    End Class

End Namespace
