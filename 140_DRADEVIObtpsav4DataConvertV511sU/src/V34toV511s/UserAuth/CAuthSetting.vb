' Converts a V3.4 user-authentication setting object into its 5.1s counterpart, field by field.
' ConvertItem drives the work: it fills or creates the destination, copies the common,
' authentication, track and public-user settings, and hands list items to the ConvertList
' overloads. When the source uses server authentication, the 5.1s authentication-server list is
' built from the V3.4 server setting plus its Active Directory domain entries, then padded with
' empty entries up to slot 20. Server entries built from the source by ConvertList pass their edit
' flag through SetEditFlag, which turns Deleted into Registered; the one exception is an
' unrecognised server type.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine

Namespace V34toV511s.UserAuth

    ''' <summary>
    ''' 認証設定のデータコンバートクラス
    ''' </summary>
    Public Class CAuthSetting


        ''' <summary>
        ''' dest is ByRef and also returned, so when Nothing is passed the caller's variable
        ''' receives the newly created object; an existing dest is updated in place and keeps any
        ''' member this method does not assign. source and all its nested setting objects must be
        ''' non-null, since they are read without checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V34.Device.UserAuth.CAuthSetting, ByRef dest As V511s.Device.UserAuth.CAuthSetting) As V511s.Device.UserAuth.CAuthSetting

            ' idx is reused by three loops; in the padding loop its value becomes the Index of
            ' each empty entry.
            Dim idx As Integer = 0

            If dest Is Nothing Then
                dest = New V511s.Device.UserAuth.CAuthSetting
            End If

            '認証タイプを取得
            Dim AuthType As String
            '認証サーバのタイプ
            Dim servType As String

            '編集フラグ
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean converts each V3.4 flag value into the Boolean IsXxx
                    ' properties of 5.1s; plain assignments are used where both sides already
                    ' share a type.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                Dim nIndex As Integer

                With .AuthMode
                    ' Kept in a local so the server-list branch further down can test it; only the
                    ' exact string "Server" leads to server-derived entries.
                    AuthType = source.AuthMode.AuthType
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
                            ' These two flags are assigned directly, without ChengeBoolean, as are
                            ' the matching public-user flags further down.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held, so converting into the same
                        ' dest twice does not accumulate entries; each domain is copied by the
                        ' ConvertList overload taking a dest, with Nothing so a new object is
                        ' made.
                        .ActiveDirectoryDomainInfoList = New V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(idx), Nothing))
                        Next idx

                        ' nIndex is the first slot number the padding loop will fill; 1 means no
                        ' entries came from the source.
                        nIndex = 1
                        ' Also replaced with a new list, so the count of entries depends only on
                        ' this conversion.
                        .AuthenticationServerInfoList = New V511s.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If AuthType = "Server" Then
                            servType = source.AuthMode.ServerSetting.ServerType

                            ' サーバのタイプが ActiveDirectory の場合、サーバの情報をリストにセットする処理を Override する必要があります
                            If servType = "ActiveDirectory" Then
                                ' Active Directory takes its default server from the source's
                                ' default domain, whereas Nds and Ntlm use "1", the Index that
                                ' ConvertList assigns to the entry built from the server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                '認証サーバ情報：V3.4 ⇒ 5.1s
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                ' The server-setting entry occupies slot 1, so padding would start
                                ' at 2; each domain entry added below moves it on by one.
                                nIndex = 2

                                For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries are added, making 20 with the
                                    ' server entry; the loop still visits every item but skips the
                                    ' rest. Domain entries keep their own V3.4 Index, and nIndex
                                    ' only counts them. Example: 3 domains give 4 entries and
                                    ' nIndex 5, so slots 5 to 20 are padded.
                                    If idx < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                                        nIndex += 1
                                    End If
                                Next

                            ElseIf servType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                nIndex = 2

                            ElseIf servType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                nIndex = 2
                            End If
                        End If

                        Dim Info As V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' Pads the list with empty entries numbered from nIndex to 20. Example:
                        ' without server authentication, or with a server type other than the
                        ' three handled, nIndex stays 1 and twenty empty entries "1" to "20" are
                        ' added; with 19 or more domains nIndex reaches 21 and nothing is added.
                        If nIndex <= 20 Then
                            For idx = nIndex To 20

                                Info = New V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Index is stored as a string, matching the "1" and source indices
                                ' used for the other entries.
                                Info.Index = idx.ToString()

                                .AuthenticationServerInfoList.Add(Info)
                            Next
                        End If

                    End With

                End With
                ''5.1. トラックタイプ
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ''5.2. 公共ユーザ設定
                With .PublicUserSetting
                    ' Identity, credential and tracking fields of the public user are copied
                    ' unchanged, including the password value and its overwrite setting.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    '累計制限
                    With .TotalPrint
                        ' Limit values are copied as they are; only the on/off and permission
                        ' flags go through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '白黒プリント
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラープリント
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信
                    With .ColorSend
                        ' Colour send has only a permission flag, with no limit value to copy.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' The same object is also left in dest for the caller.
            Return dest
        End Function

        ''' <summary>
        ''' ご使用のサーバー機能(一覧)
        ''' </summary>
        ''' <param name="source">元オブジェクト</param>
        ''' <param name="dest">先オブジェクト</param>
        ''' <returns>先オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                    As V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' An existing dest is reused, and only Index, Entry and the domain are overwritten on
            ' it.
            If dest Is Nothing Then
                dest = New V511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                ' Entry is copied raw here, whereas the overload that builds server info converts
                ' it to Boolean.
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 認証サーバ情報(一覧)
        ''' </summary>
        ''' <param name="source">元オブジェクト</param>
        ''' <returns>先オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As V34.Device.UserAuth.Parameter.CServerSetting) As V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Always returns a new object; there is no dest parameter in this overload.
            Dim iinfo = New V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With iinfo
                ' Only ActiveDirectory, Nds and Ntlm are handled; any other ServerType returns the
                ' new object with none of these members set. Each handled type becomes slot "1",
                ' marked as an entry and named after its domain or NDS tree.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' Redmine #16089 対応
                        ' 日付 2014/10/06
                        ' 対応内容（「NDS使用時のサーバ名称表示が不正」を修正）
                        ' 関連する変更箇所 2-(10)
                        .ServerName = source.ActiveDirectoryDomain
                        ' Redmine #16089 対応 ここまで
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain


                        ' The flag passed is that of the freshly created object, so the result
                        ' depends on the default EditFlag value of the 5.1s class.
                        SetEditFlag(.EditFlag)

                    Case "Nds"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For NDS the displayed server name is the tree; the context is kept only
                        ' in NdsInfo.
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

            Return iinfo
        End Function

        ''' <summary>
        ''' 認証サーバ情報(ActiveDirectory ドメイン)
        ''' </summary>
        ''' <param name="source">元オブジェクト</param>
        ''' <returns>先オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim iinfo = New V511s.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With iinfo
                ' The V3.4 Index is kept, so domain entries are not renumbered by their position
                ' in the 5.1s list.
                .Index = source.Index
                ' Unlike the other ConvertList overload for domains, Entry is converted here to
                ' the Boolean IsEntryInfo.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                ' Redmine #16089 対応
                ' 日付 2014/10/06
                ' 対応内容（「NDS使用時のサーバ名称表示が不正」を修正）
                ' 関連する変更箇所 2-(11)
                .ServerName = source.ActiveDirectoryDomain
                ' Redmine #16089 対応 ここまで
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' As for the server-setting entry, this acts on the new object's default flag.
                SetEditFlag(.EditFlag)

            End With

            Return iinfo
        End Function

        ''' <summary>
        ''' EditFlag = Delete は 4 が定義されているが、5.1.s には存在しないため、Delete は None に変更する
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            ' Only Deleted is remapped, and it becomes Registered; any other value is left as
            ' passed. Because the parameter is ByRef, a property such as .EditFlag passed by a
            ' caller gets the new value written back.
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Deleted

                    enmEditFlag = CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class

End Namespace
