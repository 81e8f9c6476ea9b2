' Converts a V30 user-authentication setting into its V50 form. ConvertItem walks the V30 tree
' section by section, copying plain fields, turning V30 string flags into Booleans through
' CCommon.ChengeBoolean, and deriving the "All"/"BlackOnly"/"Off" function-limit strings. Three
' ConvertList overloads build list entries: one copies a domain entry into the V50 domain list,
' one builds the overall first row of the authentication-server list from ServerSetting, and one
' turns each Active Directory domain into a later row. ConvertItem calls them in that order, then
' pads the server list so it ends with 20 rows.
Namespace V30toV50.UserAuth

    ''' <summary>
    ''' Every member is Shared and works only on its arguments and the objects it creates, so no
    ''' state carries between calls.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' オブジェクトコピーをします
        ''' </summary>
        ''' <param name="source">変換元構造体</param>
        ''' <param name="dest">変換先構造体</param>
        ''' <returns>変換先構造体</returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' One counter serves the three list loops below; each For resets it, so no value
            ' carries from one loop to the next. Source and every nested section read below are
            ' dereferenced without a check, so none may be Nothing.
            Dim intCount As Integer = 0
            '-----------------------------------------------------------------------
            '　構造体生成
            '-----------------------------------------------------------------------
            If (dest Is Nothing) Then
                ' Because dest is ByRef, a caller passing Nothing gets the new object in its own
                ' variable as well as in the return value. An existing dest is filled in place and
                ' keeps any field the code below does not assign.
                dest = New v4.DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            With dest

                '-----------------------------------------------------------------------
                ' オブジェクトの単項目コピー
                '-----------------------------------------------------------------------
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '-----------------------------------------------------------------------
                ' CommonModeのコピー
                '-----------------------------------------------------------------------
                With .CommonMode
                    ' LimitAction is copied as is. The NoAuth flags change from V30 strings to V50
                    ' Booleans.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '-----------------------------------------------------------------------
                ' AuthModeのコピー
                '-----------------------------------------------------------------------
                Dim strAuthType As String

                '------------------------------ ADD 2010/10/20 修正No.016-->
                Dim intSetCount As Integer
                '------------------------------ ADD 2010/10/20 <--

                With .AuthMode
                    ' The auth type is kept in a local because the server-row build further down,
                    ' inside the ServerSetting With, decides on it.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType                    '<- 単項目のコピーができないと思われるため
                    ' ListOn, PublicUser and BoxAdmin become Booleans. AssignedAuthUser, like
                    ' AuthType, is copied unchanged.
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '
                    ' ServerSettingのコピー
                    '
                    With .ServerSetting

                        With .FunctionLimit
                            ' The Is* Booleans come from the V30 string fields. The *2 strings
                            ' below are derived separately from the V30 IsEnable* properties, not
                            ' from these results.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' At server level each *2 value is only ever "All" or "Off";
                            ' "BlackOnly" arises only for the public user below. EnableBox has no
                            ' *2 counterpart.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        ' The server identity fields are copied verbatim. ServerType is also what
                        ' the server-row Select below branches on.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        ' DefaultActiveDirectoryDomain is copied here, and in the ActiveDirectory
                        ' branch below it also becomes DefaultServer.
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '
                        ' ADの２つのリストをコピー
                        '
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V50 domain list is rebuilt from scratch with one entry per V30 entry
                        ' and no cap. An empty V30 list gives an empty V50 list.
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as dest selects the two-argument overload and makes
                            ' it allocate a fresh entry on every pass.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next

                        ''------------------------------ ADD 2010/10/20 修正No.016 (PSD側は2010/5/27 修正No.024) -->
                        intSetCount = 1
                        ''------------------------------ ADD 2010/10/20 <--

                        '
                        ' CAuthenticationServerInfoListのコピー
                        '
                        .AuthenticationServerInfoList = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Server rows are built only when the auth type is "Server". Otherwise
                        ' intSetCount stays 1, and the padding below fills all 20 rows with Index
                        ' "1" to "20".
                        If (strAuthType = "Server") Then
                            ' A ServerType other than these three adds no row and leaves
                            ' DefaultServer untouched, so 20 blank rows are padded here too.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Defaultサーバーセット
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' AuthenticationServerInfoListセット(Index:1のOverall設定)
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' AuthenticationServerInfoListセット(Index:2〜20)
                                    intSetCount = 2
                                    ' Row 1 is the overall entry and domain rows follow it.
                                    ' intSetCount tracks the next free position: it starts at 2
                                    ' and rises by one per added row.
                                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domains (intCount 0 to 18) are added, so the
                                        ' rows stay within 20. For example, 25 domains add 19
                                        ' rows, intSetCount ends at 21 and no padding runs; all 25
                                        ' still appear in the domain list copied above.
                                        If (intCount < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                            intSetCount = intSetCount + 1
                                        End If
                                    Next
                                ' Nds and Ntlm get only the overall row, so DefaultServer is fixed
                                ' at "1".
                                Case "Nds"
                                    ' Defaultサーバーセット
                                    .DefaultServer = "1"
                                    ' AuthenticationServerInfoListセット(Index:1のOverall設定)
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' With intSetCount at 2, padding adds rows 2 to 20 after the
                                    ' single overall row.
                                    intSetCount = 2
                                Case "Ntlm"
                                    ' Defaultサーバーセット
                                    .DefaultServer = "1"
                                    ' AuthenticationServerInfoListセット(Index:1のOverall設定)
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intSetCount = 2
                            End Select
                        End If
                        ''------------------------------ ADD 2010/10/20 修正No.016 (PSD側は2010/5/27 修正No.024) -->
                        If (intSetCount <= 20) Then
                            ' Padding runs from intSetCount through 20, so every branch ends with
                            ' 20 rows. For example, 3 AD domains build 4 rows, intSetCount is 5,
                            ' and indices 5 to 20 add 16 blank rows.
                            For intCount = intSetCount To 20
                                ' A new object is made on each pass, so no two padded rows share
                                ' an instance. Only Index is set; everything else keeps the
                                ' constructor's defaults.
                                Dim CAuthServer As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding rows take their Index from the position counter, whereas
                                ' AD domain rows carry the Index copied from their V30 entry.
                                CAuthServer.Index = intCount.ToString
                                .AuthenticationServerInfoList.Add(CAuthServer)
                            Next
                        End If
                        ''------------------------------ ADD 2010/10/20 <--

                    End With

                End With

                '-----------------------------------------------------------------------
                ' TrackModeのコピー
                '-----------------------------------------------------------------------
                With .TrackMode
                    ' TrackTypeのコピー
                    .TrackType = source.TrackMode.TrackType
                End With

                '-----------------------------------------------------------------------
                ' PublicUserSettingのコピー
                '-----------------------------------------------------------------------
                With .PublicUserSetting
                    ' The public-user identity and tracking fields, Password included, are copied
                    ' without any conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '
                    ' FunctionLimitのコピー
                    '
                    With .FunctionLimit
                        ' As at server level, the Is* flags come from V30 strings. The *2 modes
                        ' come from V30 Boolean properties and here also weigh the colour and
                        ' black-and-white print and send settings.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' For Print, PrintSend and Copy, an enabled function with
                        ' ColorPrint.IsPrint gives "All", and otherwise BwPrint.IsPrint gives
                        ' "BlackOnly". If neither is set, the *2 field is not assigned and keeps
                        ' whatever dest held.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and FaxSend look only at ColorSend. Enabled with colour send gives
                        ' "All", enabled without it gives "BlackOnly", so these two always receive
                        ' a value.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    '
                    ' TotalPrintのコピー
                    '
                    With .TotalPrint
                        ' Limit passes through unchanged; only the LimitOn string becomes a
                        ' Boolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '
                    ' BwPrintのコピー
                    '
                    With .BwPrint
                        ' Limit is copied as is. LimitOn and Print become Booleans, with Print
                        ' landing in IsPrint.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '
                    ' ColorPrintのコピー
                    '
                    With .ColorPrint
                        ' This follows the same pattern as BwPrint: the two on/off strings become
                        ' Booleans and Limit is copied unchanged.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '
                    ' ColorSendのコピー
                    '
                    With .ColorSend
                        ' This section has only the Send flag, which becomes IsSend in V50.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            'コピー先構造体を返却
            Return dest

        End Function

        ''' <summary>
        ''' Copies Index, Entry and ActiveDirectoryDomain into dest, creating dest when it is
        ''' Nothing. Unlike the single-argument overload, Entry is copied as it is rather than
        ''' parsed into a Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            'コピー先構造体を返却
            Return dest
        End Function

        ' Authenticationリストの1行目にコピーするDefaultAuthを変換
        ' Serverの設定がOverallの時のコピー元: CFuncMode.ServerSetting
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the overall row that ConvertItem places first in the V50 server list. Each
            ' call returns a new object.
            Dim AuthenticationServerInfo As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With AuthenticationServerInfo
                ' ※括弧内は「AuthenticationServerInfoMode_UI_010s.doc」内のAuthentication設定＜一覧ボタン押下時参照XML変換マッピング定義＞対応コメント
                ' 上記ファイルは改ページごとにシート化されています
                Select Case source.ServerType
                    ' Each case fixes Index "1" and IsEntryInfo True, and fills only the sub-info
                    ' object matching the type. Any other ServerType returns an entry with no
                    ' field set, though ConvertItem calls this only for the three handled types.
                    Case "ActiveDirectory"
                        ' 「Index」                  :        \:1
                        .Index = "1"
                        ' 「Entry」                  :        \:true
                        .IsEntryInfo = True
                        ' 「ServerName」             :        \:[AuthMode/ServerSetting/ActiveDirectoryDomain]
                        .ServerName = source.ActiveDirectoryDomain
                        ' 「ServerType」              :        \:[AuthMode/ServerSetting/ServerType]
                        .ServerType = "ActiveDirectory"
                        ' 「ActiveDirectoryDomain」   :        \:[AuthMode/ServerSetting/ActiveDirectoryDomain]
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' 「EditFlag」                :        \:Init or Delete(Initialize or None で設定)
                        SetEditFlag(.EditFlag)
                    ' For NDS, the tree serves as ServerName, and the tree and context both go
                    ' into NdsInfo.
                    Case "Nds"
                        ' 「Index」                  :        \:1
                        .Index = "1"
                        ' 「Entry」                  :        \:true
                        .IsEntryInfo = True
                        ' 「ServerType」              :        \:[AuthMode/ServerSetting/ServerType]
                        .ServerType = "Nds"
                        ' 「ServerName」             :        \:[AuthMode/ServerSetting/NdsTree]
                        .ServerName = source.NdsTree
                        ' 「NdsTree」                :        \:[AuthMode/ServerSetting/NdsTree]
                        .NdsInfo.NdsTree = source.NdsTree
                        ' 「NdsContext」             :        \:[AuthMode/ServerSetting/NdsContext]
                        .NdsInfo.NdsContext = source.NdsContext
                        ' 「EditFlag」                :        \:Init or Delete(Initialize or None で設定)
                        SetEditFlag(.EditFlag)
                    ' For NTLM, the domain serves as both ServerName and NtlmInfo.NtlmDomain.
                    Case "Ntlm"
                        ' 「Index」                  :        \:1
                        .Index = "1"
                        ' 「Entry」                  :        \:true
                        .IsEntryInfo = True
                        ' 「ServerType」              :        \:[AuthMode/ServerSetting/ServerType]
                        .ServerType = "Ntlm"
                        ' 「ServerName」             :        \:[AuthMode/ServerSetting/NtlmDomain]
                        .ServerName = source.NtlmDomain
                        ' 「NtlmDomain」             :        \:[AuthMode/ServerSetting/NtlmDomain]
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        ' 「EditFlag」                :        \:Init or Delete(Initialize or None で設定)
                        SetEditFlag(.EditFlag)
                End Select
            End With
            Return AuthenticationServerInfo
        End Function

        ' Authenticationリストに設定するActiveDirectoryDomainを変換
        ' ActiveDirectoryMode選択時のコピー元 AuthMode/ServerSetting/ActiveDirectoryDomainInfoList/ xN
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Entry goes through ChengeBoolean, so an empty Entry reads as False.
            Dim AuthenticationServerInfo As New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Unlike the overall row, Index comes from the V30 entry and IsEntryInfo from its
            ' Entry string, so a domain row can carry False.
            With AuthenticationServerInfo
                ' ※括弧内は「AuthenticationServerInfoMode_UI_010s.doc」内のAuthentication設定＜一覧ボタン押下時参照XML変換マッピング定義＞対応コメント
                ' 上記ファイルは改ページごとにシート化されています
                ' 「Index」                  :        \:[AuthMode/ServerSetting/ActiveDirectoryDomainInfoList/ActiveDirectoryDomainInfo/Index]
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                ' 「ServerType」              :        \:ActiveDirectory
                .ServerType = "ActiveDirectory"
                ' 「ServerName」             :        \:[AuthMode/ServerSetting/ActiveDirectoryDomainInfoList/ActiveDirectoryDomainInfo/ActiveDirectoryDomain]
                .ServerName = source.ActiveDirectoryDomain
                ' 「ActiveDirectoryDomain」   :        \:[AuthMode/ServerSetting/ActiveDirectoryDomainInfoList/ActiveDirectoryDomainInfo/ActiveDirectoryDomain]
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' 「EditFlag」                :        \:Init or Delete(Initialize or None で設定)
                SetEditFlag(.EditFlag)
            End With
            ' A new entry is built per call, so AD rows in the server list never share an instance
            ' with the entries in the domain list.
            Return AuthenticationServerInfo
        End Function

        ' EditFlag設定
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            ' The only case assigns Registered when the value is already Registered, so the flag
            ' comes back with the value it went in with.
            Select Case enmEditFlag
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class

End Namespace
