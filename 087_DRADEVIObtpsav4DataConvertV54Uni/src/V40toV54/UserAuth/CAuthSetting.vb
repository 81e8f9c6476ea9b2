' Converts version 4.0 user-authentication settings into the version 5.4 layout. ConvertItem walks
' the common mode, auth mode, server setting, track mode and public-user sections, turning string
' flags into Booleans through CCommon.ChengeBoolean and edit states through GetEditFlag. It also
' derives the newer per-function "All"/"BlackOnly"/"Off" values. For server authentication it
' assembles a fixed list of 20 server slots: slot 1 comes from the ConvertList overload taking the
' server setting, and up to 19 Active Directory domains come from the single-argument domain
' overload. The list is then padded with empty entries. SetEditFlag turns the edit state of each
' built entry from Modified into Appended.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Namespace V40toV54.UserAuth
Public Class CAuthSetting

#Region "コンバートメソッド"
    ''' <summary>
    ''' The source sections (CommonMode, AuthMode, ServerSetting, FunctionLimit,
    ''' ActiveDirectoryDomainInfoList, TrackMode, PublicUserSetting and its children) are
    ''' dereferenced without Nothing checks, so all of them must be present. The result is returned
    ''' and also stored into the caller's variable through ByRef dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting) As DataObjectV54.Device.UserAuth.CAuthSetting
        ' One counter is reused by the domain-copy loop, the domain-to-server loop and the padding
        ' loop.
        Dim index As Integer = 0

        ' When the caller passes Nothing, a new object is created here and written back through
        ' the ByRef parameter.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.CAuthSetting
        End If

        With dest

            ' 編集フラグ
            .EditFlag = V40toV54.Common.CCommon.GetEditFlag(source.EditFlag)

            ' 認証機能ON
            With .CommonMode
                ' IF Flagは「Common Mode Setting」から移動

                ' 認証されていないユーザー　印刷禁止フラグ   
                .LimitAction = source.CommonMode.LimitAction
                ' 認証していないユーザーによる印刷の許可 
                .IsNoAuthPrintOn = V40toV54.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                ' ユーザー認証を行わないPull scan 許可
                .IsNoAuthPullScanOn = V40toV54.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                ' 認証タイプ               
                Dim authtype As String = source.AuthMode.AuthType

                .AuthType = source.AuthMode.AuthType

                ' ユーザーリストを有効にする
                .IsListOn = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                ' 特定のユーザーのアカウント情報のみを有効する
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                ' 全てのユーザーのPublic Userとして設定する
                .IsPublicUser = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                ' 管理者はすべてのBOXを所有する
                .IsBoxAdmin = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                ' 認証サーバー設定
                With .ServerSetting

                    ' 機能の制限
                    With .FunctionLimit
                        ' 印刷を許可
                        .IsEnablePrint = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        ' スキャン送信を許可
                        .IsEnableScan = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        ' FAX送信を許可
                        .IsEnableFaxSend = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        ' コピーを許可
                        .IsEnableCopy = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        ' プリントスキャン送信を許可
                        .IsEnablePrintSend = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        ' ボックスを許可
                        .IsEnableBox = V40toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' Scan to USBを許可
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' 手入力による宛先の指定を許可
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        ' 強化項目

                        'コピー
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            ' These "2" values come from the source's Boolean IsEnable*
                            ' properties, not from the string Enable* fields converted just above.
                            ' For the server setting each one is either "All" or "Off".
                            .EnableCopy2 = "All" ' 全種類
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'スキャン
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "All" ' 全種類
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'プリントスキャン
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All" ' 全種類
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'FAX(内部）
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "All" ' 全種類
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        'プリント
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All" ' 全種類
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With

                    ' 認証サーバーの形式
                    .ServerType = source.AuthMode.ServerSetting.ServerType

                    ' ACTIVEDIRECTORY設定
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                    ' NTLM設定
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                    ' NDS設定
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    ' サーバ認証設定
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    ' デフォルトのActive Directory ドメイン名称
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' ActiveDirectory ドメイン名情報
                    .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Each domain entry is copied field for field into a new version 5.4 domain
                    ' list. A count of 0 leaves the list empty.
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index), Nothing))
                    Next

                    ''↓RC8
                    Dim startIndex As Integer = 1
                    '認証サーバーListの作成
                    .AuthenticationServerInfoList = New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    Dim serverType As String

                    ' Only the "Server" auth type fills slot 1. With any other auth type,
                    ' startIndex stays 1 and slots 1 to 20 are all added as empty entries.
                    If authtype = "Server" Then
                        serverType = source.AuthMode.ServerSetting.ServerType
                        ' Active Directory uses the default domain name as DefaultServer, whereas
                        ' Nds and Ntlm point DefaultServer at slot "1".
                        If serverType = "ActiveDirectory" Then
                            '親ドメイン
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            ' The primary server becomes slot "1", so the next free slot is 2.
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            startIndex = 2
                            For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' Only domain positions 0 to 18 are added, so together with the
                                ' primary the list holds at most 20 servers. With 25 domains, 19
                                ' are added and startIndex ends at 21, so no padding follows.
                                If index < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                                    ' startIndex always names the next free slot number. With 3
                                    ' domains it goes 2, then 3, 4 and 5.
                                    startIndex = startIndex + 1
                                End If

                            Next
                        ElseIf serverType = "Nds" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            startIndex = 2
                        ElseIf serverType = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            startIndex = 2
                        End If
                    End If

                    ' The padding fills every remaining slot up to 20. Active Directory with 3
                    ' domains pads slots 5 to 20 (16 entries). Nds or Ntlm pads slots 2 to 20 (19
                    ' entries).
                    If startIndex <= 20 Then
                        For index = startIndex To 20
                            Dim oAuthSubSvrInfo As New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' A padding entry's Index is its slot number as text. The domain
                            ' entries added above keep the Index from their source instead.
                            oAuthSubSvrInfo.Index = index.ToString()
                            .AuthenticationServerInfoList.Add(oAuthSubSvrInfo)

                        Next

                    End If
                    ''↑RC8

                End With
            End With

            ' トラック
            With .TrackMode
                ' トラックタイプ
                .TrackType = source.TrackMode.TrackType
            End With

            ' 公用ユーザーの設定
            With .PublicUserSetting
                ' インデックス
                .AuthNo = source.PublicUserSetting.AuthNo
                ' ユーザー種別
                .UserType = source.PublicUserSetting.UserType
                ' 表示名
                .Address = source.PublicUserSetting.Address
                ' ユーザー名称
                .UserName = source.PublicUserSetting.UserName
                ' パスワード上書き
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' パスワード
                .Password = source.PublicUserSetting.Password
                ' 対象トラックタイプ
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                ' トラックID
                .TrackID = source.PublicUserSetting.TrackID
                ' トラック名称
                .TrackName = source.PublicUserSetting.TrackName
                ' ユーザーアイコン
                .IconID = source.PublicUserSetting.IconID
                ' 機能の制限
                With .FunctionLimit
                    ' 印刷を許可
                    .IsEnablePrint = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    ' スキャン送信を許可
                    .IsEnableScan = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    ' プリントスキャン送信を許可
                    .IsEnablePrintSend = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    ' コピーを許可
                    .IsEnableCopy = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    ' FAX送信を許可
                    .IsEnableFaxSend = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    ' ボックスを許可
                    .IsEnableBox = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' Scan to USBを許可
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    ' 手入力による宛先の指定を許可
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput    '追加
                    'プリント
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        ' The public-user "2" values read the source's ColorPrint and BwPrint
                        ' IsPrint, not dest's, so they do not depend on the BwPrint and ColorPrint
                        ' blocks below. Colour permission gives "All" and takes precedence over
                        ' black-only, which gives "BlackOnly".
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    'プリントスキャン
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        ' Print-scan follows the same colour-then-black rule as printing.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    'スキャン
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan uses the colour-send permission: if scanning is enabled the value
                        ' is "All" with colour and "BlackOnly" without it, never "Off".
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'コピー
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        ' Copy follows the same colour-then-black rule as printing.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If

                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'FAX
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        ' FAX follows the same rule as scan, driven by ColorSend.IsSend.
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
                    ' トータルページ上限
                    .Limit = source.PublicUserSetting.TotalPrint.Limit

                    ' トータルページ上限設定フラグ
                    .IsLimitOn = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                ' モノクロ印刷枚数
                With .BwPrint
                    ' 制限枚数設定フラグ
                    .IsLimitOn = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)

                    ' 印刷を許可
                    .IsPrint = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)

                    ' 制限枚数
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ' カラー印刷枚数
                With .ColorPrint
                    ' 制限枚数設定フラグ
                    .IsLimitOn = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)

                    ' 印刷を許可
                    .IsPrint = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)

                    ' 制限枚数
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' カラー送信設定
                With .ColorSend
                    ' カラー送信
                    .IsSend = V40toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With


        Return dest

    End Function
    ''' <summary>
    ''' Copies a domain entry field for field (Index, Entry and domain name), keeping Entry as a
    ''' string. The result feeds ActiveDirectoryDomainInfoList, not the server list.
    ''' </summary>
    Public Shared Function ConvertList( _
                                            ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                      ) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' A Nothing dest is replaced by a new object here, which the caller's variable also
        ' receives through ByRef.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest

            'Index
            .Index = source.Index

            .Entry = source.Entry

            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest
    End Function

    ''↓RC8
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds server slot "1" from the version 4.0 server setting. ConvertItem calls this only
        ' for ActiveDirectory, Nds or Ntlm. Any other ServerType returns the entry exactly as its
        ' constructor left it.
        Dim authSubSvrInfo As New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With authSubSvrInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' Index "1" matches ConvertItem's assumption that the primary server takes
                    ' slot 1 and padding starts at 2.
                    .Index = "1"
                    .IsEntryInfo = True
                    ' For Active Directory the domain name serves as both the display ServerName
                    ' and the type-specific domain.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    '編集フラグの設定
                    SetEditFlag(.EditFlag)

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    ' For NDS the tree name becomes ServerName, and tree and context are both
                    ' copied into NdsInfo.
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)

                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    ' For NTLM the domain name becomes ServerName and is also stored in NtlmInfo.
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)

            End Select

        End With

        Return authSubSvrInfo

    End Function

    ''' <summary>
    ''' Turns one Active Directory domain into a server slot. The slot keeps the source Index, and
    ''' the Entry string becomes IsEntryInfo through ChengeBoolean, so an empty Entry gives False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim authSubSvrInfo As New DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With authSubSvrInfo
            .Index = source.Index
            .IsEntryInfo = V40toV54.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)

        End With

        Return authSubSvrInfo

    End Function

    ''' <summary>
    ''' ConvertList passes the EditFlag property ByRef. VB copies the property into a temporary and
    ''' writes it back after the call, so the change reaches the entry. Modified becomes Appended.
    ''' Every other state, for example Registered, is left as it is.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag)

        'クローン追加した情報（Enable事象の対応）
        Select Case enmEditFlag
            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                '編集 → 作成
                enmEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Else


        End Select

    End Sub
    ''↑RC8
#End Region

End Class
End Namespace
