' Converts a V34 authentication setting into the V53 model and supplies the list conversions it
' needs. ConvertItem walks the source section by section: common mode, auth mode with its server
' setting, track mode and public user. It writes into a V53 setting, turning V34 string flags into
' Booleans through CCommon.ChengeBoolean and deriving the V53 string-valued function limits from
' V34 Boolean properties. For the server setting it calls the ConvertList overloads to rebuild the
' AD-domain list and an authentication-server list padded with blank entries up to index 20.
#Region "Using"
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
#End Region

Namespace V34toV53.UserAuth
    ''' <summary>
    ''' Holds no state: every member is Shared and works only on its arguments.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証設定コレクション変換
        ''' </summary>
        ''' <param name="source">認証設定コレクション</param>
        ''' <param name="dest">(オプション)コピー先の認証設定コレクション</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' インデックス
            Dim idx As Integer = 0
            ' 認証方式
            Dim strAuthType As String
            ' Server情報件数
            Dim idxCount As Integer
            ' Sever情報
            Dim objAuthenticationServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' 新設定オブジェクト生成
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable receives this object. The code below
                ' writes straight into dest's nested sections (CommonMode, AuthMode,
                ' ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and its parts)
                ' without creating them, so a V53 setting must already hold these.
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            ' Each source section read below, including the server setting and its domain list, is
            ' used without a Nothing check, so all of them must be present.
            With dest
                ' 編集状態
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' <CommonMode>
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V34 keeps these flags as strings; ChengeBoolean gives False for empty or
                    ' Nothing and throws on text CBool cannot read, so one malformed flag aborts
                    ' the whole conversion.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' <AuthMode>
                With .AuthMode
                    ' Kept in a local for the "Server" check further down, which sits inside the
                    ' ServerSetting block where the implicit With object is the server setting.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    ' <ServerSetting>
                    With .ServerSetting
                        ' <FunctionLimit>
                        With .FunctionLimit
                            ' The plain Boolean flags come from V34 strings, while the
                            ' string-valued *2 fields below are read from V34's separate Boolean
                            ' properties (IsEnableCopy and so on), not from these strings.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are Boolean on both sides and copied as they are.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' For the server-side limits each *2 field is only "All" or "Off";
                            ' unlike the public-user block, there is no "BlackOnly" case.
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
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                        ' </FunctionLimit>
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        ' Domain, tree and context values are copied unchanged whatever the server
                        ' type or auth type.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' 外部認証(ADドメイン情報)コレクション生成
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The AD-domain list is rebuilt for every auth type, one entry per source
                        ' entry, and an empty source gives an empty list. Passing Nothing as the
                        ' second argument selects the two-argument overload, so each item stays a
                        ' domain-info object.
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                             ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx), Nothing) _
                         )
                        Next
                        ' 外部認証(Server情報)コレクション生成
                        idxCount = 1
                        ' The server list is always replaced, so any entries dest held are
                        ' dropped. idxCount is the Index the first padding entry will get; it
                        ' stays 1 when no real entry is added.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Real server entries are added only when the auth type is "Server" and
                        ' the server type matches one of the three cases; otherwise only padding
                        ' follows.
                        If strAuthType = "Server" Then
                            ' ADのときのみ変換を行う
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' AD uses the default domain name as DefaultServer, whereas
                                    ' Nds and Ntlm set "1", the Index of their single entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The overload taking the server setting builds entry "1" from
                                    ' the top-level AD domain.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    idxCount = 2
                                    ' Domain entries are capped at 19 (idx 0 to 18), so together
                                    ' with entry 1 at most 20 real entries exist. Example: 25
                                    ' domains add 19, idxCount climbs from 2 to 21, and no padding
                                    ' follows.
                                    For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If idx < 19 Then
                                            ' This one-argument call resolves to the overload
                                            ' returning a server-info object. These entries keep
                                            ' the source's own Index strings rather than being
                                            ' renumbered, while padding numbers continue from
                                            ' idxCount.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                                            idxCount = idxCount + 1
                                        End If
                                    Next
                                ' Nds and Ntlm add one entry with Index "1", so padding then fills
                                ' indices 2 to 20.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    idxCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    idxCount = 2
                            End Select
                        End If
                        ' ループ対応
                        '※<InternalAuth>で足された分のSERVER_INDEX属性は"1"
                        If idxCount <= 20 Then
                            ' Pads with empty entries numbered idxCount through 20. Example:
                            ' idxCount 5 adds 16 blanks (5 to 20), 20 entries in all; with no real
                            ' entries, slots 1 to 20 are all blank. From idxCount 21 up, nothing
                            ' is added.
                            For idx = idxCount To 20
                                ' Padding entries set only Index; their other fields keep the
                                ' constructor's values, and SetEditFlag is not applied to them.
                                objAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = idx.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                    ' </ServerSetting>
                End With
                ' </AuthMode>
                ' <TrackMode>
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' </TrackMode>
                ' <PublicUserSetting>
                With .PublicUserSetting
                    ' Public-user identity fields, the password included, are copied without
                    ' conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo                              ' 認証番号
                    .UserType = source.PublicUserSetting.UserType                              ' 認証種別
                    .Address = source.PublicUserSetting.Address                              ' 宛先登録番号
                    .UserName = source.PublicUserSetting.UserName                              ' ユーザー名
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword                       ' パスワードを上書き
                    .Password = source.PublicUserSetting.Password                              ' パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType                       ' トラックIDのトラック種別
                    .TrackID = source.PublicUserSetting.TrackID                               ' トラックID
                    .TrackName = source.PublicUserSetting.TrackName                              ' トラック名
                    .IconID = source.PublicUserSetting.IconID                                 ' アイコン
                    ' <FunctionLimit>
                    With .FunctionLimit
                        ' As in the server block, these Booleans come from V34 strings. The *2
                        ' strings below combine V34's Boolean limits with the public user's print
                        ' and send settings.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)               ' プリント機能使用制限
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)                ' 読込機能使用制限
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)    ' 印刷+送信機能使用制限
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' An enabled print limit gives "All" when colour printing is allowed, else
                        ' "BlackOnly" when mono printing is. If neither is allowed, EnablePrint2
                        ' is not assigned and keeps whatever dest held. Example: colour IsPrint
                        ' False with mono IsPrint True gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' These checks read the source's ColorPrint and BwPrint, not dest's,
                            ' so converting those sections later does not change the outcome.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-and-send follows the same three-way rule, including leaving the
                        ' field unassigned when neither colour nor mono printing is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' An enabled scan has two outcomes: "All" if colour sending is allowed,
                        ' otherwise "BlackOnly", with no mono flag checked.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' AR移送時　EnableCopy2設定は、印刷設定に基づき作成
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy likewise leaves EnableCopy2 unassigned when enabled but neither
                            ' colour nor mono printing is allowed.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' AR移送時　EnableFaxSend2設定は、送信設定に基づき作成
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Like scan, an enabled fax send always gets a value.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    ' </FunctionLimit>
                    With .TotalPrint
                        ' Limits are copied as they are, while the on/off switches pass through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit                 ' 合計印刷：制限値
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' dest's IsPrint values come from the V34 Print strings, whereas the *2
                        ' derivation above used V34's own IsPrint properties.
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit                     ' モノクロ印刷：制限値
                    End With
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit                  ' カラー印刷：制限値
                    End With
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
                ' </PublicUserSetting>
            End With
            ' This is the same instance the caller's dest variable now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' 外部認証(ADドメイン情報)コレクション変換
        ''' </summary>
        ''' <param name="source">外部認証(ADドメイン情報)コレクション</param>
        ''' <param name="dest">(オプション)コピー先の認証設定コレクション</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' 新設定オブジェクト生成
            If dest Is Nothing Then
                ' As in ConvertItem, a dest that is passed in is filled and returned; only a
                ' Nothing dest gets a new object.
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            ' オブジェクト生成
            With dest
                ' Entry keeps its source form here, while the server-list conversion runs it
                ' through ChengeBoolean.
                .Index = source.Index                                 ' 外部認証設定番号
                .Entry = source.Entry                                 ' ドメイン登録状態
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain          ' ADドメイン
            End With

            Return dest

        End Function


        ''' <summary> 
        ''' 外部認証(Server情報)変換
        ''' </summary>
        ''' <param name="source">外部認証サーバー設定</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' オブジェクト生成
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                ' ServerType chooses which sub-object is filled; any other value returns an entry
                ' that keeps its constructor values. Each case sets Index "1" and IsEntryInfo True
                ' and writes into ActiveDirectoryInfo, NdsInfo or NtlmInfo, which a new object
                ' must already hold.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property, so Visual Basic passes a temporary ByRef and
                        ' writes SetEditFlag's result back into the property after the call.
                        SetEditFlag(.EditFlag)
                    ' For Nds the server name is the tree name; the context goes only into
                    ' NdsInfo.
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

            Return dest

        End Function

        ''' <summary> 
        ''' 外部認証(ADドメイン情報)コレクション変換
        ''' </summary>
        ''' <param name="source">外部認証(ADドメイン情報)コレクション</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' オブジェクト生成
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                ' Index comes from the source entry unchanged, so the numbering of domain entries
                ' in the server list follows the V34 data.
                .Index = source.Index
                ' Entry becomes a Boolean here: empty or Nothing gives False, "True" or a non-zero
                ' number gives True, and other text throws.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' EditFlag設定
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks>EditFlagが4(Master)の時に1(Chenge)に変更</remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only the Registered case is matched; any other edit flag leaves the argument as it
            ' came in.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
