' Converts a V3.1 authentication setting into the V5.5 CAuthSetting, including the list of
' authentication servers that V5.5 keeps. ConvertItem copies the common, authentication-mode,
' track and public-user settings field by field. It turns the source's string flags into Booleans
' with CCommon.ChengeBoolean and derives the string compatibility fields such as EnablePrint2 from
' the source's Boolean flags. The server list is built through the ConvertList overloads: for
' server-based authentication the configured server becomes entry "1" and Active Directory domains
' follow, and blank entries fill the rest up to 20. Both overloads that build server entries pass
' the new entry's EditFlag through SetEditFlag.
Namespace V31toV55.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' V3.1からV5.5への大差なし機能
        ''' 認証設定
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <returns>変換後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting

            ' 認証設定サーバー情報登録数
            Const iUser As Integer = 20

            ' iUser is the fixed size of AuthenticationServerInfoList in the result. dest's nested
            ' objects (CommonMode, AuthMode with its ServerSetting and FunctionLimit, TrackMode,
            ' PublicUserSetting and its parts) are written into but never created here, so they
            ' must already exist on dest; source and its nested objects must be non-null as well.
            Dim iCount As Integer

            ' A caller-supplied dest is updated in place and returned; when dest is Nothing a new
            ' one is made and, through ByRef, also handed back to the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting
            End If

            ' 存在しないデータは上書きしない
            With dest
                ' 編集フラグ
                .EditFlag = UnityToUnity.V31toV55.Common.CCommon.GetEditFlag(source.EditFlag)

                ' 共通設定
                With .CommonMode
                    ' 制限時の動作
                    .LimitAction = source.CommonMode.LimitAction

                    ' 認証なしプリントの許可
                    .IsNoAuthPrintOn = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    ' 認証なしPull SCAN許可
                    .IsNoAuthPullScanOn = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With
                ' 認証モード
                With .AuthMode
                    ' 認証方式
                    Dim strExist As String = source.AuthMode.AuthType
                    ' strExist keeps the V3.1 authentication type; the server list below is seeded
                    ' from ServerSetting only when it equals "Server", while the value itself is
                    ' copied unchanged.
                    .AuthType = source.AuthMode.AuthType

                    ' リストオン(表示設定)
                    .IsListOn = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    ' 共通認証ユーザー(割り当て認証ユーザー)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    ' パブリックユーザー許可
                    .IsPublicUser = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    ' 管理者操作の制限
                    .IsBoxAdmin = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '-----------------------------------------------------------------------------------------------
                    ' サーバ設定
                    '-----------------------------------------------------------------------------------------------
                    With .ServerSetting
                        ' Function制限
                        With .FunctionLimit
                            ' プリント許可
                            .IsEnablePrint = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)

                            ' 読込許可
                            .IsEnableScan = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)

                            ' FAX送信許可
                            .IsEnableFaxSend = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)

                            ' コピー許可
                            .IsEnableCopy = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)

                            ' USBプリント許可
                            .IsEnablePrintSend = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

                            ' BOX機能の許可
                            .IsEnableBox = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' ユーザ・アカウント設定互換(コピー)
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' These compatibility strings read the source's Boolean IsEnable
                                ' properties, not the string flags converted above, and take only
                                ' "All" or "Off"; unlike the public user below, the server setting
                                ' never yields "BlackOnly".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            ' ユーザ・アカウント設定互換(Scan)
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            ' ユーザ・アカウント設定互換(USBプリント)
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            ' ユーザ・アカウント設定互換(FAX)
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            ' ユーザ・アカウント設定互換(プリント)
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        ' サーバーの種類
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        ' ドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        ' ドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        ' ツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree

                        ' コンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        ' パスワードでの認証
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' デフォルトドメイン
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' 認証設定-Active Directoryドメイン情報(リスト)
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The whole V3.1 domain list is copied, with no cap, through the first
                        ' ConvertList overload with a Nothing dest so that each item is a new
                        ' object. The source list must not be Nothing, and any list already on a
                        ' caller-supplied dest is replaced.
                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount), Nothing))
                        Next

                        ' コピーしたデータが無い場合、登録済みANo.1から登録
                        Dim iEntryCount As Integer = 1
                        ' iEntryCount is the next free position in the server list; it stays 1
                        ' when nothing is seeded, so the padding loop then fills all 20 positions.
                        Dim iCount0 As Integer

                        ' 認証設定-認証設定サーバー情報リスト「古い認証共有フォルダサーバーのデータをコピー」
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the three server types below seed the list; with any other type, or
                        ' an authentication type other than "Server", the list ends up as 20 blank
                        ' entries indexed "1" to "20".
                        If strExist = "Server" Then
                            ' The seed is chosen by ServerSetting.ServerType, and
                            ' ConvertList(ServerSetting) switches on the same field, so both need
                            ' the same type names for the seeded entry to be filled.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name itself, while Nds and Ntlm point at entry "1".
                                    ' The primary server is entry 1, and at most 19 domains follow
                                    ' (iCount0 < 19), so the list never exceeds iUser. For
                                    ' example, 3 domains give iEntryCount 5 and 16 blank entries,
                                    ' while 25 domains give 19 copies and none. Copied domains
                                    ' keep their own source Index, while blank entries are
                                    ' numbered from iEntryCount.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' コピー元データから保持
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ' ANo.2にデータを保持
                                    iEntryCount = 2

                                    ' Active Directoryの登録数分をコピー
                                    For iCount0 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' 登録数以内の場合は実行
                                        If iCount0 < 19 Then
                                            ' コピー元データから取得
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount0)))

                                            ' 登録された数を＋
                                            iEntryCount = iEntryCount + 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' Entry "1" is the server built by ConvertList from
                                    ' ServerSetting, so DefaultServer refers to it by its Index;
                                    ' iEntryCount 2 leaves 19 blank entries to add.
                                    .DefaultServer = "1"

                                    ' コピー元データから保持
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ' 登録された数を＋
                                    iEntryCount = 2

                                Case "Ntlm"
                                    ' As with Nds, there is one seeded entry, named after
                                    ' NtlmDomain, and the default points to its Index "1".
                                    .DefaultServer = "1"

                                    ' 追加するデータすべて削除済みのためデータ追加
                                    ' コピー元データから保持
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    ' 登録された数を＋
                                    iEntryCount = 2

                            End Select
                        End If

                        ' 空きデータをすべて追加
                        If iEntryCount <= iUser Then
                            ' Blank entries carry only an Index, numbered from iEntryCount through
                            ' iUser, so the list always ends with 20 entries; the If is false only
                            ' when 19 domains were copied.
                            For iCount1 As Integer = iEntryCount To iUser
                                Dim oAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                oAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Indexのみ数値をセット
                                oAuthenticationServerInfo.Index = iCount1.ToString

                                ' データを登録
                                .AuthenticationServerInfoList.Add(oAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                '-----------------------------------------------------------------------------------------------------------------------------
                ' パブリックユーザー設定
                '-----------------------------------------------------------------------------------------------------------------------------
                ' 基本属性
                With .TrackMode
                    ' Only TrackType is taken from the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'パブリックユーザー設定
                With .PublicUserSetting
                    ' 認証No.
                    .AuthNo = source.PublicUserSetting.AuthNo

                    ' ユーザー区分
                    .UserType = source.PublicUserSetting.UserType

                    ' アドレス
                    .Address = source.PublicUserSetting.Address

                    ' ユーザー名
                    .UserName = source.PublicUserSetting.UserName

                    ' パスワード上書き許可区分
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    ' パスワード
                    .Password = source.PublicUserSetting.Password

                    ' 認証トラック種類
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType

                    ' 認証トラックID
                    .TrackID = source.PublicUserSetting.TrackID

                    ' 認証トラック名称
                    .TrackName = source.PublicUserSetting.TrackName

                    ' 機能制限
                    With .FunctionLimit
                        ' プリント許可
                        .IsEnablePrint = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)

                        ' 読込許可
                        .IsEnableScan = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)

                        ' USBプリント許可
                        .IsEnablePrintSend = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                        ' コピー許可
                        .IsEnableCopy = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                        ' FAX送信許可
                        .IsEnableFaxSend = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        ' BOX機能の許可
                        .IsEnableBox = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' ユーザ・アカウント設定互換(プリント)
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Print compatibility comes from the source's Boolean flags: an
                            ' allowed print with colour allowed gives "All", and with only
                            ' black-and-white allowed gives "BlackOnly". If neither is allowed,
                            ' EnablePrint2 is not assigned and keeps the value dest already had.
                            ' For example, IsEnablePrint True, ColorPrint.IsPrint False and
                            ' BwPrint.IsPrint True give "BlackOnly". All compatibility strings
                            ' here read only source values, so setting dest's BwPrint, ColorPrint
                            ' and ColorSend further down does not change them.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' フルカラー印刷が許可
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    ' モノクロ印刷が許可
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            ' A disabled print maps to "Off" whatever the colour flags say.
                            .EnablePrint2 = "Off"
                        End If

                        ' ユーザ・アカウント設定互換 (プリント)
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' USB print compatibility reuses the print colour flags, not a
                            ' separate send flag, with the same three outcomes and the same
                            ' unassigned case.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' フルカラー印刷が許可
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    ' モノクロ印刷が許可
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' ユーザ・アカウント設定互換(Scan)
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan checks only ColorSend.IsSend: an allowed scan without colour is
                            ' always "BlackOnly", with no black-and-white flag consulted, so
                            ' EnableScan2 is always assigned.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' フルカラーSCANが許可
                                .EnableScan2 = "All"
                            Else
                                ' モノクロSCANが許可
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' ユーザ・アカウント設定互換(コピー)
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy compatibility follows the print rule, reading the same
                            ' ColorPrint and BwPrint flags.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' フルカラーコピーが許可
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    ' モノクロコピーが許可
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' ユーザ・アカウント設定互換(Fax)
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax follows the scan rule, so EnableFaxSend2 is always assigned one
                            ' of the three strings.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' フルカラーFAXが許可
                                .EnableFaxSend2 = "All"
                            Else
                                ' モノクロFAXが許可
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    ' 合計ページ数ALL(プリント)
                    With .TotalPrint
                        ' 制限枚数
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' 制限枚数ON
                        .IsLimitOn = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' モノクロプリント
                    With .BwPrint
                        ' 制限枚数ON
                        .IsLimitOn = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' プリント許可
                        .IsPrint = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        ' 制限枚数
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' フルカラープリント
                    With .ColorPrint
                        ' 制限枚数ON
                        .IsLimitOn = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        ' プリント許可
                        .IsPrint = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        ' 制限枚数
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' フルカラースキャン
                    With .ColorSend
                        ' 送信許可
                        .IsSend = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' dest is returned as well as passed back through ByRef, so callers can use either.
            Return dest

        End Function


#Region "認証設定対象ユーザー情報のコピー関数"
        ''' <summary>
        ''' V3.1からV5.5への変換
        ''' 認証設定対象ユーザー情報構造体のデータコピー
        ''' </summary>
        ''' <param name="source">ELEMENT名:source</param>
        ''' <param name="dest">ELEMENT名:destination</param>
        ''' <returns>変換後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Copies the three domain fields as they are, keeping Entry as a string, whereas the
            ' third overload turns Entry into a Boolean when building a server entry. A Nothing
            ' dest is replaced by a new object that also reaches the caller via ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            ' 存在しないデータは上書きしない
            With dest

                ' Index
                .Index = source.Index

                ' Entry
                .Entry = source.Entry

                ' ActiveDirectoryドメイン
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' V3.1からV5.5への変換
        ''' 認証設定対象ユーザー情報構造体のデータセット 古い認証共有フォルダサーバーのデータをコピー
        ''' </summary>
        ''' <param name="source">ELEMENT名:source</param>
        ''' <returns>変換後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the primary server entry from the V3.1 server setting, always with Index "1"
            ' and IsEntryInfo True, and names it after the domain, tree or NTLM domain of its
            ' type. Any other ServerType returns the new object with only its constructor's
            ' values; ConvertItem calls this only for the three listed types.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written into, not created,
                        ' so a new CAuthenticationServerInfo must already hold them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB copies it into a temporary
                        ' and writes the adjusted value back after SetEditFlag returns.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' Nds keeps both tree and context, and the tree alone serves as the server
                        ' name.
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


            ' A new object is returned on every call, even for an unmatched ServerType.
            Return dest

        End Function

        ''' <summary>
        ''' V3.1からV5.5への変換
        ''' 認証設定対象ユーザー情報構造体のデータセット V3.1 ActiveDirectoryDomainInfoのデータをコピー
        ''' </summary>
        ''' <param name="source">ELEMENT名:source</param>
        ''' <returns>変換後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds a server entry from one V3.1 Active Directory domain and keeps the source's
            ' Index rather than renumbering it. An empty or Nothing Entry gives IsEntryInfo False
            ' through ChengeBoolean, and text that CBool cannot read throws.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = UnityToUnity.V31toV55.Common.CCommon.ChengeBoolean(source.Entry)
                ' ServerType is fixed because every item of the domain list is an Active Directory
                ' domain, and the domain name doubles as ServerName.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With


            Return dest

        End Function

#End Region

#Region "編集フラグ切り替え"
        ''' <summary>
        ''' V3.1からV5.5への変換
        ''' SetAuthSettingの「編集フラグ変換」切り替え
        ''' </summary>
        ''' <param name="enmEditFlag">Save、Delete、Add、ItemDeleteOnly、InfoDeleteOnly、GroupMemberDeleteAll、GroupMemberDeleteOtherThan</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag)
            ' EditFlagを変換する(ITEM_DELETE_ONLY(4)は処理を行わない)
            Select Case enmEditFlag
                ' Only Deleted is rewritten, to Registered; every other flag passes through
                ' unchanged, so a new server entry is never left marked Deleted.
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub
#End Region

    End Class
End Namespace
