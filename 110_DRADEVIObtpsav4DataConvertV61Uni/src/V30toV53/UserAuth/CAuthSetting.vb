' Converts V30 user-authentication settings into V53 form. ConvertItem walks common mode, auth
' mode with its server setting, track mode and the public-user settings, parsing text flags
' through CCommon.ChengeBoolean. It also derives the V53 "…2" function limits as "All",
' "BlackOnly" or "Off" strings. The ConvertList overloads build the Active Directory domain
' entries and the authentication-server entries. ConvertItem arranges those server entries into a
' list that is padded to 20 numbered slots.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


'2018/06/26 対応 ↓
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V3_Device_Common_CEnumDefine = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
'2018/06/26 対応 ↑
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV53.Common

Namespace V30toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' 操作
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' The source and all of its nested parts are dereferenced without null checks, so any
            ' missing part throws NullReferenceException. The nested objects on dest (CommonMode,
            ' AuthMode.ServerSetting, FunctionLimit, PublicUserSetting and so on) are written
            ' through With blocks, so the V53 object must already have them.
            Dim i As Integer
            ' Holds the auth type read from the source, so the later choice of whether to build
            ' server entries uses the V30 value.
            Dim strAuthType As String
            ' Next free slot number in the 20-slot authentication server list; a value of 1 means
            ' no server entry has been added yet.
            Dim intIndex As Integer

            ' The caller may pass Nothing, as CConvertDevice does. The new object is then returned
            ' and, through ByRef, also stored in the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            ' 操作フラグを変換
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            With dest
                With .CommonMode
                    ' LimitAction is copied as is; the two no-auth flags are parsed from text, so
                    ' an empty value becomes False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    '2018/08/31 NSV2察幅拡張のログイン機能 ↓
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    '2018/08/31 NSV2察幅拡張のログイン機能 ↑
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting

                        '機能制限は、IC2.0用に追加された機能についてのみ制限を行う。
                        With .FunctionLimit
                            ' The Is* Booleans here come from the text fields. The "…2" strings
                            ' below are taken from the source's own Is* properties instead, not
                            ' from the text parsed here.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' Server-mode limits have no colour distinction. Each "…2" value is
                            ' "All" when enabled and "Off" otherwise, and never "BlackOnly". For
                            ' example, IsEnableCopy True gives EnableCopy2 = "All".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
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
                                .EnablePrintSend2 = "All"   '旧PrintSendに情報を移行する。
                            Else
                                .EnablePrintSend2 = "Off"   '旧PrintSendに情報を移行する。
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"       '旧Printに情報を移行する。
                            Else
                                .EnablePrint2 = "Off"       '旧Printに情報を移行する。
                            End If

                        End With

                        ' Server identity values are copied as plain text without validation.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Active Directoryドメインリスト
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The domain list is rebuilt from scratch, dropping any entries dest
                        ' already had. Each V30 entry goes through the two-argument ConvertList
                        ' with Nothing, so every entry is a new object.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        '認証サーバー設定リスト
                        'Ver.4.0 2007.2 Eng 機能の設定（Active Directoryの場合、追加、Nds、Ntlmの場合導入操作を除く）
                        intIndex = 1
                        ' The server list is also rebuilt. Slot 1 is reserved for the primary
                        ' server that comes from the server setting itself.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Server entries are only created when the auth type is "Server". In every
                        ' other case the list ends up as the 20 empty padding entries.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' Active Directory uses the default domain as DefaultServer and
                                ' puts the main domain in slot 1. The domain list then follows in
                                ' slots 2 onward.
                                Case "ActiveDirectory"
                                    'Index：1
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2

                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' The i < 19 cap keeps the list at 20 entries. With 25
                                        ' domains, only entries 0–18 are added and intIndex ends
                                        ' at 21, so no padding follows. Note that these entries
                                        ' keep the Index from the source, not their slot position.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intIndex += 1
                                        End If
                                    Next

                                ' NDS and NTLM have a single server in slot 1, so DefaultServer
                                ' refers to it by its slot number "1". A ServerType matching none
                                ' of the three cases adds nothing, and intIndex stays 1.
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

                        'Ver.4.0 Eng～項目が存在しない場合には空を設定
                        If intIndex <= 20 Then
                            ' Fills the remaining slots up to 20 with empty entries whose Index is
                            ' the slot number. For example, NDS leaves intIndex at 2, so entries
                            ' "2" through "20" are added for 20 in total.
                            For i = intIndex To 20
                                Dim autServer As New CAuthenticationServerInfo
                                autServer.Index = i.ToString
                                .AuthenticationServerInfoList.Add(autServer)
                            Next
                        End If

                    End With
                End With

                With .TrackMode
                    ' Track type is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied as plain
                    ' values with no parsing.
                    .AuthNo = source.PublicUserSetting.AuthNo       'n
                    .UserType = source.PublicUserSetting.UserType   'n
                    .Address = source.PublicUserSetting.Address   'ユーザー=ABBRアドレス＿ユーザー　トラック=null
                    .UserName = source.PublicUserSetting.UserName   'n
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword   'n
                    .Password = source.PublicUserSetting.Password   'n
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType   'n
                    .TrackID = source.PublicUserSetting.TrackID   'トラックID
                    .TrackName = source.PublicUserSetting.TrackName   'トラック名称

                    With .FunctionLimit
                        ' These flags are parsed from text, as with the server-mode limits above.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' For fax send and scan, an enabled function is "All" when the source's
                        ' ColorSend.IsSend is set and "BlackOnly" otherwise; a disabled one is
                        ' "Off". This reads the source's IsSend, not the dest.ColorSend value
                        ' converted further down.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        '2018/06/26 対応 ↓
                        '機能制限(プリント)については、機種が白黒かカラーかでデフォルト設定を個別で補正する。

                        If Not IsMonochrome Then
                            'プリント
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                ' On a colour device, enabled print becomes "All" when colour
                                ' printing is allowed and "BlackOnly" when only black-and-white
                                ' printing is. If neither is allowed, EnablePrint2 is not assigned
                                ' and keeps whatever dest already held.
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
                            'ファクス送信、プリンタ印刷あり＋カラー制限あり
                            'プリントセンド
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                ' Print send is decided by the same ColorPrint/BwPrint pair as
                                ' print, with the same unassigned case when neither flag is set.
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
                            'ファクス送信、コピーあり＋カラー制限あり
                            'コピー
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                ' Copy is also decided by the print colour flags, since no
                                ' copy-specific colour flag is read.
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
                        Else
                            'コピー
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                ' On a monochrome device, copy, print and print send drop their
                                ' colour distinction and become "All" or "Off" only. For example,
                                ' IsEnablePrint True with ColorPrint.IsPrint False still gives
                                ' EnablePrint2 = "All".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'プリント
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            'プリントセンド
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                        End If
                        '2018/06/26 対応 ↑

                    End With
                    With .TotalPrint
                        ' Limit is copied as is, while the on/off switch is parsed from text.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        ' IsPrint here is parsed from the source's Print text and is separate from
                        ' the source's IsPrint property used in the decisions above.
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        ' Converted last; the fax and scan decisions above do not depend on this
                        ' value.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 操作
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Copies Index, Entry and domain name into a domain-list entry, creating the entry
            ' when dest is Nothing. Entry stays text here, unlike the server-entry overload below,
            ' which parses it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 操作
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the slot-1 server entry for the source's server type, using the Active
            ' Directory domain, the NDS tree or the NTLM domain as ServerName. Any other type
            ' returns an entry with only its constructor values, including no Index. The
            ' ActiveDirectoryInfo, NdsInfo and NtlmInfo objects are written through, so a new
            ' CAuthenticationServerInfo must provide them.
            Dim dest As New CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Index is fixed at "1" because this entry always takes the first slot;
                        ' for NDS and NTLM that matches DefaultServer "1".
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        'Active Directory認証ユーザー情報
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        Call SetEditFlag(.EditFlag) 'コピー，プリント，BOX，設定などしたときに，何も設定していない無効な情報でも，書き込み対象として検出されている問題を修正する 2014.10.02

                    Case "Nds"
                        ' For NDS both tree and context are carried over, while ServerName uses
                        ' the tree alone.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        'Nds認証ユーザー情報
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        Call SetEditFlag(.EditFlag) 'コピー，プリント，BOX，設定などしたときに，何も設定していない無効な情報でも，書き込み対象として検出されている問題を修正する 2014.10.02

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        'Ntlm認証ユーザー情報
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        Call SetEditFlag(.EditFlag) 'コピー，プリント，BOX，設定などしたときに，何も設定していない無効な情報でも，書き込み対象として検出されている問題を修正する 2014.10.02

                End Select
            End With


            Return dest

        End Function

        ''' <summary>
        ''' 操作
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one Active Directory domain-list entry into a server entry. Its Index is taken
            ' from the source rather than from its slot position, and IsEntryInfo is parsed from
            ' the Entry text, so an empty Entry gives False.
            Dim dest As New CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)

                '下位項目
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                'Active Directory認証ユーザー情報
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                Call SetEditFlag(.EditFlag) 'コピー，プリント，BOX，設定などしたときに，何も設定していない無効な情報でも，書き込み対象として検出されている問題を修正する 2014.10.02

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 編集フラグを添字無しから添字付きに移す(未設定のとき添字削除、登録変更のいずれかのとき添字有、削除のとき添字_v)
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only a Registered flag is matched, and it is assigned Registered again, so every
            ' flag leaves this method with the value it came in with.
            Select Case enmEditFlag
                Case V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub

    End Class


End Namespace
