' Converts v3.1 user-authentication settings into the v4.22 form, which holds its on/off flags as
' Booleans where v3.1 used strings and describes authentication servers as one numbered list.
' ConvertItem walks the setting section by section, copying strings directly and passing flag
' strings through ChengeBoolean. It calls the ConvertList overloads to turn the server setting and
' each Active Directory domain into list entries. It then pads the server list with blank numbered
' entries, so the list ends with exactly 20 whenever fewer were built. The private SetEditFlag is
' applied to the edit flag of the entries the ConvertList overloads build.
Option Explicit On 
Option Strict On

Imports System
Imports v3_42PACKAGE = DRADEVIO.bt.psa.v3.DataObjectV34
Imports v4_42PACKAGE = DRADEVIO.bt.psa.v4.DataObjectV42
Imports v3_31PACKAGE = DRADEVIO.bt.psa.v3.DataObjectV31
Imports v442PACKAGE = DRADEVIO.bt.psa.v4.DataObjectV422

Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV422.Common.CCommon

Namespace V31toV422.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' 変換: v3.1→v42202
        ''' </summary>
        ''' <param name="source">変換元 v3.1の認証情報</param>
        ''' <param name="dest">変換先 v42202の認証情報</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v3_31PACKAGE.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As v442PACKAGE.Device.UserAuth.CAuthSetting) _
                                                     As v442PACKAGE.Device.UserAuth.CAuthSetting

            ' Shared loop counter for the domain copy, the capped domain loop and the padding
            ' loop; each For resets it, so its value does not carry from one loop to the next.
            Dim index As Integer = 0

            ' A caller may pass an existing target to be filled, or Nothing to get a new one back
            ' through the ByRef parameter; DataDataToV422 passes Nothing.
            If dest Is Nothing Then
                dest = New v442PACKAGE.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Source sub-objects are read with no Nothing checks, so each must exist:
                ' CommonMode, AuthMode, ServerSetting with its domain list, TrackMode and
                ' PublicUserSetting. String flags pass through ChengeBoolean, where empty text
                ' gives False and text that is neither a Boolean nor a number throws.
                .EditFlag = GetEditFlag(source.EditFlag)

                '共通設定項目の設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '個別設定項目（認証モード）の設定
                Dim listCount As Integer
                With .AuthMode
                    ' The auth type is kept in a local so the server-list branch below can test
                    ' it; only "Server" builds entries from the server setting.
                    Dim authType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバー認証モードの設定
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        ' ドメイン情報のコピー
                        .ActiveDirectoryDomainInfoList = New v442PACKAGE.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every domain is copied here with no limit, unlike the server list below,
                        ' which takes at most 19 of them.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as a second argument picks the two-argument
                            ' overload. It returns a domain-info object with Index, Entry and
                            ' domain copied as text, not a server-list entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                        Next index

                        ' listCount holds the Index the next padding entry will get. It stays 1
                        ' when no entry is built from the server setting, for example with a
                        ' non-Server auth type or an unmatched server type, and the padding then
                        ' adds 20 blank entries numbered 1 to 20.
                        listCount = 1       ' インデックス

                        ' リスト情報のコピー
                        .AuthenticationServerInfoList = New v442PACKAGE.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' サーバー名
                        If authType = "Server" Then
                            Dim serverType As String = source.AuthMode.ServerSetting.ServerType
                            ' Each matched server type adds the entry built from the server
                            ' setting, which always has Index "1". Nds and Ntlm set DefaultServer
                            ' to "1" to match it, while ActiveDirectory stores the default domain
                            ' name instead. An unmatched type adds nothing and leaves
                            ' DefaultServer as it was.
                            Select Case serverType
                                ' ActiveDirectoryの場合
                                Case Is = "ActiveDirectory"
                                    ' デフォルト
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    listCount = 2       ' インデックス
                                    ' The domains follow the server-setting entry and keep their
                                    ' own source Index values rather than listCount, which only
                                    ' counts how many entries were added.
                                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' Only the first 19 domains are taken, so together with
                                        ' the server-setting entry the list holds at most 20; for
                                        ' example, 25 domains give 20 entries and listCount 21,
                                        ' which skips the padding.
                                        If index < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                            listCount += 1
                                        End If
                                    Next index

                                    ' Ndsの場合
                                Case Is = "Nds"
                                    ' デフォルト
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' For Nds, and for Ntlm below, only the single server-setting
                                    ' entry is added, so the padding covers Index 2 to 20, which
                                    ' is 19 blank entries.
                                    listCount = 2       ' インデックス

                                    ' Ntlmの場合
                                Case Is = "Ntlm"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    listCount = 2       ' インデックス
                            End Select
                        End If      ' 認証タイプ

                        ' Padding entries are created new with only Index set; their other fields
                        ' stay as the constructor leaves them.
                        Dim authenticationServerInfo As v442PACKAGE.Device.UserAuth.Parameter.CAuthenticationServerInfo       ' アクティブディレクトリーADGD231

                        ' まだ20個になっていない場合
                        If listCount <= 20 Then
                            ' 全部作成
                            For index = listCount To 20
                                ' Padding runs from listCount to 20 inclusive, so whenever
                                ' listCount is at most 20 the list ends with exactly 20 entries.
                                ' Example: ActiveDirectory with 3 domains gives 4 entries and
                                ' listCount 5, then blank entries 5 to 20 add 16 more.
                                authenticationServerInfo = New v442PACKAGE.Device.UserAuth.Parameter.CAuthenticationServerInfo

                                ' The padding Index is text, for example "5", matching the string
                                ' Index used by the other entries.
                                authenticationServerInfo.Index = index.ToString

                                .AuthenticationServerInfoList.Add(authenticationServerInfo)
                            Next index
                        End If
                    End With        ' サーバー認証モード

                End With            ' 個別設定項目（認証モード）

                'トラックモードの設定
                With .TrackMode
                    ' Track and public-user values that are strings in both versions are copied as
                    ' they are, with no validation; this includes the limits, the password and the
                    ' track IDs.
                    .TrackType = source.TrackMode.TrackType
                End With

                '公共ユーザ設定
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

                    'ファンクション制限
                    With .FunctionLimit
                        ' Public-user function limits go through ChengeBoolean just like the
                        ' server function limits above, so an empty source flag gives False.
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    '印刷枚数制限
                    With .TotalPrint
                        ' Print limits are copied as they are while their on/off switches become
                        ' Booleans; the same split holds for the black-and-white and color limits
                        ' below.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '白黒印刷枚数制限
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラー印刷枚数制限
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信可否
                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            Return dest

        End Function

        Public Overloads Shared Function ConvertList(ByVal source As v3_31PACKAGE.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v442PACKAGE.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As v442PACKAGE.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Copies Index, Entry and domain as text with no conversion; like ConvertItem, it
            ' fills a passed target or creates one when given Nothing.
            If dest Is Nothing Then
                dest = New v442PACKAGE.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        Public Overloads Shared Function ConvertList(ByVal source As v3_31PACKAGE.Device.UserAuth.Parameter.CServerSetting) _
                                            As v442PACKAGE.Device.UserAuth.Parameter.CAuthenticationServerInfo         ' アクティブディレクトリーADGD231

            ' Builds the first server-list entry from the single v3.1 server setting. For each
            ' known type it sets Index "1", marks the entry as entered and uses that type's own
            ' field (domain, NDS tree or NTLM domain) as ServerName. It also copies that field
            ' into the matching sub-info object, which the code relies on the new entry already
            ' holding. Any other ServerType returns the entry as constructed.
            Dim returnValue As New v442PACKAGE.Device.UserAuth.Parameter.CAuthenticationServerInfo        ' アクティブディレクトリーADGD231

            ' ドメイン名
            With returnValue

                Select Case source.ServerType
                    ' アクティブディレクトリーADGD231
                    Case Is = "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)

                    Case Is = "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree

                        ' NDSツリー
                        .NdsInfo.NdsTree = source.NdsTree

                        ' NDSコンテキスト
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case Is = "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain

                        ' NTLMドメイン
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)

                End Select

            End With

            Return returnValue

        End Function

        Public Overloads Shared Function ConvertList(ByVal source As v3_31PACKAGE.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As v442PACKAGE.Device.UserAuth.Parameter.CAuthenticationServerInfo     ' アクティブディレクトリーADGD231

            ' Turns one v3.1 domain into an Active Directory server-list entry; unlike the
            ' server-setting overload, Index comes from the source and IsEntryInfo follows the
            ' source's Entry text.
            Dim returnValue As New v442PACKAGE.Device.UserAuth.Parameter.CAuthenticationServerInfo        ' アクティブディレクトリーADGD231

            ' ドメイン名
            With returnValue

                .Index = source.Index
                ' Entry goes through ChengeBoolean, so the empty-to-False rule applies here.
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return returnValue

        End Function

        ''' <summary>
        ''' 編集フラグ設定処理
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v442PACKAGE.Device.Common.CEnumDefine.EEditFlag)

            ' The flag, passed by reference, is written only when it already is Registered, and it
            ' then receives Registered again; every other value is left as it was.
            Select Case enmEditFlag
                Case v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub

    End Class

End Namespace
