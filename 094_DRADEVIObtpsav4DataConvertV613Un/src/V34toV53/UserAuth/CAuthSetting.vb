' Converts V34 user-authentication settings into the V53 CAuthSetting object. ConvertItem walks
' the source section by section: common mode, authentication mode with its server settings, track
' mode and public user settings. Along the way it turns string flags into Booleans with
' CCommon.ChengeBoolean, converts the edit flag with CCommon.GetEditFlag, and derives the
' three-level permission strings from the old Boolean permissions. The ConvertList overloads build
' single list entries: copied Active Directory domains, and authentication-server entries made
' from the server setting or from a domain. ConvertItem pads the authentication server list so
' that it ends with 20 entries whatever the source holds.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4
Namespace V34toV53.UserAuth
''' <summary>
''' ユーザー認証基本情報格納クラス
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' ユーザー認証基本情報データオブジェクト
    ''' </summary>
    ''' <param name="source">直前のバージョンのユーザー認証基本情報データオブジェクト</param>
    ''' <param name="dest">ユーザー認証基本情報データオブジェクト</param>
    ''' <returns>ユーザー認証基本情報データオブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

        ' Loop counter shared by the domain copy loop, the capped domain loop and the padding
        ' loop.
        Dim intCnt1 As Integer = 0

        ' Holds the source authentication type, which is tested later to decide whether real
        ' server entries are built.
        Dim strAuthType As String

        ' Next free index in the 20-slot authentication server list; every slot from here to 20
        ' gets a placeholder entry.
        Dim intIndex As Integer

        'オブジェクトがない場合作成
        If dest Is Nothing Then
            ' A caller passing Nothing gets a new object, which is also assigned back through the
            ' ByRef parameter. The source itself must not be Nothing, because its fields are read
            ' directly.
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        With dest
            '編集フラグ
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '共通設定
            With .CommonMode
                ' LimitAction is copied unchanged. The two string flags below go through
                ' ChengeBoolean, so empty text becomes False.
                .LimitAction = source.CommonMode.LimitAction

                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            End With

            '認証モード
            With .AuthMode

                strAuthType = source.AuthMode.AuthType

                .AuthType = source.AuthMode.AuthType

                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバー型ユーザー認証
                With .ServerSetting
                    'サーバー型ユーザー認証利用時認証機能制限設定
                    With .FunctionLimit
                        ' These six string flags become Booleans, with empty meaning False. The
                        ' two Is-prefixed values that follow are copied directly without
                        ' conversion.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' The five level strings for server users are derived from the source's
                        ' Boolean permissions, not from the string flags just converted, and take
                        ' only All or Off. The BlackOnly level is used only for the public user
                        ' below.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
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
                    'サーバー種別
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    'Active Directoryドメイン
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    'Windows NTドメイン
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    'NDSツリー
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    'NDSコンテキスト
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    '認証時ユーザーパスワードが必須
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    'デフォルトでチェックを入れておくドメイン
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    'Active Directoryドメイン一覧
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' Every domain entry is copied with no limit, unlike the server list built
                    ' below, which takes at most 19 of them.
                    For intCnt1 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Passing Nothing as dest makes each call create a fresh V53 domain
                        ' object.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt1), Nothing))
                    Next
                    'サーバー型ユーザー認証サーバー一覧
                    intIndex = 1
                    ' A new list replaces any existing one, so server entries already in a
                    ' passed-in dest are dropped.
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    Dim strServerType As String
                    ' Real entries are built only for the Server authentication type with one of
                    ' three server types. In every other case the list is filled with 20
                    ' placeholders starting at index 1.
                    If strAuthType = "Server" Then
                        strServerType = source.AuthMode.ServerSetting.ServerType
                        Select Case strServerType
                            Case "ActiveDirectory"
                                ' For Active Directory, the default server takes the source's
                                ' default-domain value. For Nds and Ntlm it is set to 1, the index
                                ' given to the single entry built from the server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                                For intCnt1 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' This cap keeps the list at 20 entries: the primary entry
                                    ' plus at most 19 domains. Example: 25 domains add 19 entries,
                                    ' intIndex ends at 21, and the padding loop is skipped. With 3
                                    ' domains, intIndex ends at 5, so placeholders 5 to 20 follow.
                                    If intCnt1 < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt1)))
                                        intIndex = intIndex + 1
                                    End If
                                Next
                            ' Nds and Ntlm produce one entry only, so placeholders start at index
                            ' 2.
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                        End Select
                    End If
                    ' Example: for Ntlm, intIndex is 2, so indexes 2 to 20 get 19 empty entries
                    ' and the list holds 20 in total.
                    If intIndex <= 20 Then
                        For intCnt1 = intIndex To 20
                            Dim objAuthenticationServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' The placeholder index is the slot number as a string; its other
                            ' fields keep whatever a new object starts with.
                            objAuthenticationServerInfo.Index = intCnt1.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If
                End With

            End With

            '部門管理
            .TrackMode.TrackType = source.TrackMode.TrackType

            '共有ユーザー設定
            With .PublicUserSetting
                ' Public user identity, password and track fields are copied verbatim.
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

                '機能制限設定
                With .FunctionLimit

                    ' String permission flags become Booleans, with empty meaning False. The two
                    ' Is-prefixed values after them are copied directly.
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)

                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    ' プリント
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' プリント送信
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' Print send follows the same rule as print, so it too is left unchanged
                        ' when neither colour nor black-and-white print is allowed.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' スキャン
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan has only two levels when allowed: colour send gives All and
                        ' anything else gives BlackOnly, so this value is always assigned.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' コピー
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy uses the print permissions rather than the send ones, with the same
                        ' unassigned case when neither print kind is allowed.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' ファックス送信
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax send uses the colour send permission, like scan, so it is always
                        ' assigned.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                '合計枚数制限
                With .TotalPrint

                    ' The limit value is copied as is; only the on/off flag is converted.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit

                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                End With

                'モノクロプリント
                With .BwPrint

                    ' The level strings above read the source's own IsPrint values, so converting
                    ' these dest fields afterwards does not affect them.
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

                '送信
                With .ColorSend

                    ' Only the send flag of the colour send setting is carried over.
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

        End With

        ' The same object is returned and also left in the ByRef argument.
        Return dest

    End Function
    ''' <summary>
    ''' Active Directoryドメイン一覧情報格納
    ''' </summary>
    ''' <param name="source">直前のバージョンのActive Directoryドメイン一覧情報オブジェクト</param>
    ''' <param name="dest">Active Directoryドメイン一覧情報オブジェクト</param>
    ''' <returns>Active Directoryドメイン一覧情報オブジェクト</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        'オブジェクトがない場合作成
        If dest Is Nothing Then
            ' When given Nothing, as ConvertItem passes, this creates a new domain object.
            dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest

            ' Index, Entry and domain are copied as they are. Entry stays text here, whereas the
            ' server-entry overload converts it to a Boolean.
            .Index = source.Index

            .Entry = source.Entry

            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest
    End Function
    ''' <summary>
    ''' 名前解決：サーバー型ユーザー認証サーバー一覧を作成する処理
    ''' </summary>
    ''' <param name="source">移送元のサーバー型ユーザー認証サーバー一覧情報オブジェクト</param>
    ''' <returns>移送先のサーバー型ユーザー認証サーバー一覧情報オブジェクト</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds the primary authentication-server entry at index 1 from the server setting. The
        ' server name comes from the Active Directory domain, the NDS tree or the NT domain,
        ' depending on the server type. Any other type returns the new object without these fields
        ' set; ConvertItem calls this only for the three handled types.
        Dim objDest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objDest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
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
            End Select
        End With

        Return objDest
    End Function
    ''' <summary>
    ''' 名前解決：サーバー型ユーザー認証サーバー一覧を作成する処理
    ''' </summary>
    ''' <param name="source">移送元のサーバー型ユーザー認証サーバー一覧情報オブジェクト</param>
    ''' <returns>移送先のサーバー型ユーザー認証サーバー一覧情報オブジェクト</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Turns one Active Directory domain into a server entry that keeps the source index. An
        ' empty Entry string gives IsEntryInfo False.
        Dim objDest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objDest
            .Index = source.Index
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return objDest
    End Function
    ''' <summary>
    ''' When the flag holds Modified, it is assigned Modified again; every other value is left as it
    ''' was.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub
End Class
End Namespace
