' Converts v32 authentication settings into the v62 model. ConvertItem walks the source section by
' section: edit flag, common mode, authentication mode with its server settings, track mode and
' public user. It turns string flags into Booleans through CCommon.ChengeBoolean and writes the
' v62 function-limit strings "All", "BlackOnly" or "Off". The ConvertList overloads build list
' rows: one copies domain entries, and two build authentication-server rows, either from the whole
' server setting or from one Active Directory domain entry. SetEditFlag turns Modified into
' Appended on each server row. The server list always ends with blank rows indexed up to 20.
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace V32toV62.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' 【機器情報】認証設定をコンバートのメソッド.
        ''' </summary>
        ''' <param name="source">認証設定を格納しているunityデータ(v32)</param>
        ''' <param name="dest">変換先の認証設定(v62)</param>
        ''' <returns>認証設定を格納しているunityデータ(v62)</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV62.Device.UserAuth.CAuthSetting) As DataObjectV62.Device.UserAuth.CAuthSetting

            ' Shared loop counter, reused by the domain-copy, domain-row and padding loops.
            Dim i As Integer = 0
            ' Index of the next server row to fill, counting from 1. The padding loop starts from
            ' this value, so it must end at one past the last real row.
            Dim wkverLimit As Integer

            '■一覧用データの作成
            If dest Is Nothing Then
                ' A caller-supplied dest is filled in place; otherwise a new one is created here
                ' and handed back through the ByRef argument.
                dest = New DataObjectV62.Device.UserAuth.CAuthSetting
            End If
            With dest
                '---------------------------------------------------------------
                '認証（編集ステータス）
                '---------------------------------------------------------------
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '---------------------------------------------------------------
                '認証（モード設定情報）
                '---------------------------------------------------------------
                With .CommonMode
                    '認証（共通設定情報）
                    .LimitAction = source.CommonMode.LimitAction
                    ' v32 keeps these switches as strings; an empty string becomes False.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    '認証（認証モードの設定情報）
                    Dim strServerType As String = source.AuthMode.AuthType
                    ' AuthType is copied as is. The local copy taken just above decides later
                    ' whether server rows are built.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        '認証（認証サーバーモード設定情報）
                        With .FunctionLimit
                            '認証（認証サーバーモード機能制限設定情報）
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            ' Each Enable* string from the v32 server function limit becomes the
                            ' matching v62 IsEnable* Boolean.
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' This value is assigned directly, without ChengeBoolean, unlike the
                            ' string flags above.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            'Color Copy/Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server-mode limits carry no colour choice, so every 2-suffixed
                                ' field gets only "All" or "Off". The choice comes from the v32
                                ' IsEnable* properties, not from the Enable* strings converted
                                ' above.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'Scan
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            'PrintSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            'FaxSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                        ' Server type and domain/tree/context values are copied unchanged; the row
                        ' builders below read the same source fields.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces any existing one, so rows in a reused dest are
                        ' discarded. Each v32 domain entry becomes a fresh v62 entry, because
                        ' Nothing is passed as dest.
                        .ActiveDirectoryDomainInfoList = New DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        'AD＞ドメイン一覧
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        '【制限】20件まで出力処理
                        wkverLimit = 1

                        '認証（認証サーバーモード用の設定）
                        .AuthenticationServerInfoList = New DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Server rows are built only when AuthType is "Server". For any other type
                        ' wkverLimit stays 1, and the list ends up as 20 blank rows indexed 1 to
                        ' 20.
                        If strServerType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, whereas Nds and Ntlm use the fixed text "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    'AD＞サーバータイプ
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Row 1 is the server-type row, so real domain rows start at
                                    ' 2.
                                    wkverLimit = 2
                                    'AD＞サーバー管理（ドメインコントローラー一覧）
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain rows are added, so together with the
                                        ' type row there are at most 20. For example, 5 domains
                                        ' leave wkverLimit at 7, while 30 domains stop at 21 and
                                        ' no padding follows. These rows take their Index from the
                                        ' source entry, not from their position.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            wkverLimit = wkverLimit + 1
                                        End If
                                    Next
                                ' Nds and Ntlm produce exactly one row, so padding fills rows 2 to
                                ' 20.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    'ディレクトリーツリー
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    wkverLimit = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    'ドメイン名
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    wkverLimit = 2
                            End Select
                        End If

                        '【制限】未入力行を20件まで出力する
                        If wkverLimit <= 20 Then
                            ' Each blank row has only its Index set, as text. If the server type
                            ' matched no case, wkverLimit is still 1 and the rows run from 1 to
                            ' 20.
                            For i = wkverLimit To 20
                                Dim objAuthenticationServerInfo As New DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                '認証（トラック認証のモード設定情報）
                With .TrackMode
                    '認証（トラック認証のモード設定情報）
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public-user identity, password and track fields are copied unchanged.
                With .PublicUserSetting
                    '認証（公用ユーザーの設定情報）
                    .AuthNo = source.PublicUserSetting.AuthNo                       '認証（ユーザーインデックス）
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' The string Enable* flags become Booleans. The 2-suffixed fields below are
                    ' derived from the v32 IsEnable* properties and the v32 colour settings.
                    With .FunctionLimit
                        '認証（認証サーバーモード機能制限設定情報)認証（一般設定）
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '<Copy/Print>
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            'color
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Print takes "All" when colour printing is allowed and
                                ' "BlackOnly" when only black-and-white is allowed. If the
                                ' function is enabled but neither is allowed, EnablePrint2 is not
                                ' assigned and keeps its earlier value.
                                .EnablePrint2 = "All"
                                'black     
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        '<PrintSend>
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            'color
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' PrintSend uses the same colour and black-and-white print tests
                                ' as Print, with the same unassigned case.
                                .EnablePrintSend2 = "All"
                                'black
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        '<Scan>
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            'color
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Scan follows the colour-send switch only. Without colour it
                                ' becomes "BlackOnly" with no black-and-white check, so an enabled
                                ' scan is never "Off".
                                .EnableScan2 = "All"
                                'black
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        '<Copy>
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            'color
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Copy also depends on the print colour settings, not on any
                                ' copy-specific colour setting.
                                .EnableCopy2 = "All"
                                'black
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        '<FaxSend>
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            'color
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' FaxSend mirrors Scan: "All" with colour send, otherwise
                                ' "BlackOnly".
                                .EnableFaxSend2 = "All"
                                'black
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                    With .TotalPrint
                        '認証（一般設定）
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' Limit values are copied unchanged; only the on/off switches are
                        ' converted from strings.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        '認証（一般設定）
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' BwPrint.Print becomes IsPrint. The limit tests above read the v32
                        ' BwPrint.IsPrint property, not this converted value.
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        '認証（一般設定）
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        ' Colour-print limits follow the same pattern as black-and-white.
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        ' The colour-send switch becomes a Boolean here. The Scan and FaxSend
                        ' choices above read the v32 ColorSend.IsSend property.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' The same object that the ByRef dest now holds is returned.
            Return dest
        End Function

        ''' <summary>
        ''' 【機器情報】ドメインコントローラー情報の一覧用データをコンバートのメソッド.
        ''' </summary>
        ''' <param name="source">ドメインコントローラー情報を格納しているunityデータ(v32)</param>
        ''' <param name="dest">変換先のドメインコントローラー情報(v62)</param>
        ''' <returns>ユーザー情報を格納しているunityデータ(ドメインコントローラー情報を一覧表示用として作成：v62)</returns>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '■一覧用データの作成
            If dest Is Nothing Then
                ' The entry is created only when the caller passes none. Entry is copied as is
                ' here, while the one-argument overload turns it into a Boolean.
                dest = New DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 【機器情報】認証（サーバー）の一覧用データをコンバートのメソッド
        ''' </summary>
        ''' <param name="source">ユーザー情報を格納しているunityデータ(v32)</param>
        ''' <returns>ユーザー情報を格納しているunityデータ(認証サーバー情報を一覧表示用として作成：v62)</returns>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag
            ' Builds the single server-type row. Each known type gets Index "1" and IsEntryInfo
            ' True. An unrecognised ServerType returns a row with only its initial values.
            Dim info62 As New DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

            '■一覧用データの作成
            With info62
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' For Active Directory the domain name serves as both the server name and
                        ' the AD domain.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The row's flag is read into a local, passed ByRef through SetEditFlag
                        ' and written back onto the row.
                        objEditFlag = .EditFlag
                        SetEditFlag(objEditFlag)
                        .EditFlag = objEditFlag
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree name serves as the server name, and the context is kept
                        ' alongside it.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        objEditFlag = .EditFlag
                        SetEditFlag(objEditFlag)
                        .EditFlag = objEditFlag
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the domain name serves as the server name.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        objEditFlag = .EditFlag
                        SetEditFlag(objEditFlag)
                        .EditFlag = objEditFlag
                End Select
            End With

            Return info62
        End Function

        ''' <summary>
        ''' 【機器情報】ドメインコントローラー情報を認証サーバー情報にコンバートのメソッド
        ''' </summary>
        ''' <param name="source">Activedirectory情報一覧</param>
        ''' <returns>Activedirectory情報一覧</returns>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag
            ' Builds one Active Directory server row from a domain entry. Index and server name
            ' come from the entry, and the type is fixed to "ActiveDirectory".
            Dim info62 As New DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo

            '■一覧用データの作成
            With info62
                .Index = source.Index
                ' The v32 Entry string becomes a Boolean; an empty string gives False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                objEditFlag = .EditFlag
                SetEditFlag(objEditFlag)
                .EditFlag = objEditFlag
            End With
            Return info62
        End Function

        ''' <summary>
        ''' 編集フラグコンバート
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag)
            ' Only Modified is rewritten, to Appended; every other flag value is left unchanged.
            Select Case enmEditFlag
                Case v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
