' Converts a V34 user-authentication setting into its V61 form. ConvertItem walks the source
' section by section: common mode, auth mode with its server setting and function limits, track
' mode, and public user setting. Along the way it turns string flags into Booleans through
' CCommon.ChengeBoolean and derives the three-valued "2" permission strings from V34 Boolean
' flags. It also rebuilds the authentication-server list to exactly 20 slots, taking real entries
' from the server setting and Active Directory domains through the ConvertList overloads and
' padding with index-only placeholders. SetEditFlag turns a Deleted flag on each generated server
' entry into Appended.
Namespace V34toV61.UserAuth
    ''' <summary>
    ''' Device=UserAuth=AuthSetting 情報変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' Device=UserAuth=AuthSetting情報変換処理
        ''' </summary>
        ''' <param name="source">バックアップデータインスタンス</param>
        ''' <param name="dest">アウトプット設定インスタンス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As DataObjectV61.Device.UserAuth.CAuthSetting) As DataObjectV61.Device.UserAuth.CAuthSetting
            Dim nIndex As Integer = 0

            If (dest Is Nothing) Then
                'アウトプット設定インスタンスの生成
                dest = New DataObjectV61.Device.UserAuth.CAuthSetting
            End If

            ' The nested With blocks below write into sub-objects reached through dest, each
            ' reading from the matching branch of source, so the sections line up one to one.
            With dest
                'UserAuthタグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    'コモンモードタグ
                    .LimitAction = source.CommonMode.LimitAction
                    ' V34 keeps these switches as strings; ChengeBoolean turns an empty or missing
                    ' value into False and throws on text that CBool cannot read.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                Dim strAuthTypeTemp As String

                With .AuthMode
                    'オーソモードータグ
                    strAuthTypeTemp = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        'オーソモードータグ
                        'ファンクションリミットタグ
                        With .FunctionLimit
                            ' The V61 Is* Booleans come from the V34 string fields, while the
                            ' EnableXxx2 strings below are derived from the separate V34 IsEnable*
                            ' Boolean properties.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in V34 and are copied unchanged.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' Server-side limits have only two states in this mapping: a true V34
                            ' flag gives "All" and a false one gives "Off", with no "BlackOnly"
                            ' case as in the public-user section.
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

                        'サーバータイプ
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' The remaining server-setting values, including the default domain, are
                        ' copied straight across; ServerType is read again below to pick which
                        ' server entries to build.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'アクティブディレクトリドメインリストタグ
                        .ActiveDirectoryDomainInfoList = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' Every V34 domain entry is copied in order into a fresh list; passing
                        ' Nothing selects the two-argument ConvertList overload and makes it
                        ' allocate each item.
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        '認証サーバーリストタグ
                        Dim nCnt As Integer = 1
                        ' nCnt holds the next free slot number; the list always ends with 20
                        ' entries, real servers first and index-only placeholders after them.
                        .AuthenticationServerInfoList = New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Real server entries are only generated when AuthType is "Server"; for
                        ' any other auth type nCnt stays 1 and the list becomes twenty
                        ' placeholders numbered 1 to 20.
                        If (strAuthTypeTemp = "Server") Then
                            'オーソのタイプがサーバーの場合、とりあえずアクティブディレクトリのみで補正
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name rather than a slot number, unlike the Nds and
                                    ' Ntlm cases.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCnt = 2
                                    ' Slot 1 holds the server setting, so at most 19 domains (i =
                                    ' 0 to 18) are added. For example, with 3 domains nCnt ends at
                                    ' 5 and slots 5 to 20 are padded, giving 20 entries. Domain
                                    ' entries keep their source Index values rather than nCnt.
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                                        If (i < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            nCnt = nCnt + 1
                                        End If
                                    Next i
                                ' Nds and Ntlm produce a single real entry in slot 1 and point
                                ' DefaultServer at it; an unlisted ServerType adds nothing and
                                ' leaves nCnt at 1.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCnt = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCnt = 2
                            End Select
                        End If

                        ' With 19 or more domains nCnt reaches 21, so no placeholders are added
                        ' and the list already holds 20 entries.
                        If (nCnt <= 20) Then
                            For i As Integer = nCnt To 20 Step 1
                                ' Placeholders get only their Index, as text; every other field
                                ' keeps whatever the V61 constructor sets.
                                Dim ProperAuth As New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ProperAuth.Index = i.ToString
                                .AuthenticationServerInfoList.Add(ProperAuth)
                            Next i
                        End If
                    End With

                End With

                With .TrackMode
                    'トラックモードタグ
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public-user fields, including the password, are copied as-is without any
                ' conversion.
                With .PublicUserSetting
                    'パームユーザーセッティングータグ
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
                        'パームユーザーセッティングータグ
                        'ファンクションリミットタグ
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print-send and copy use three states. Disabled gives "Off";
                        ' enabled gives "All" when colour printing is allowed, otherwise
                        ' "BlackOnly" when black-and-white printing is. If neither is allowed, the
                        ' EnableXxx2 value is left untouched. For example, IsEnablePrint True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' These tests read the V34 source's Boolean IsPrint, not the dest
                            ' ColorPrint and BwPrint values filled further down, so the order of
                            ' the two blocks does not matter.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax-send have no black-and-white permission to check: when
                        ' enabled, colour sending gives "All" and anything else gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    'トータルプリントータグ
                    With .TotalPrint
                        ' Limits are copied unchanged; only the LimitOn switch is converted from
                        ' string to Boolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'ブラックプリントータグ
                    With .BwPrint
                        ' Both the black-and-white and colour print blocks convert their LimitOn
                        ' and Print switches from strings, while Limit is copied as it stands.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラープリントータグ
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラーセンドータグ
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' The same instance is also visible to the caller through the ByRef dest.
            Return dest

        End Function

        ''' <summary>
        ''' List=DomainInfoList=ActiveDirectoryDomain用情報変換処理
        ''' </summary>
        ''' <param name="source">バックアップデータインスタンス</param>
        ''' <param name="dest">アウトプット設定インスタンス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                        As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Copies Index, Entry and the domain name verbatim, with Entry staying in its V34
            ' string form; dest is ByRef and reused when supplied, otherwise allocated here.
            If (dest Is Nothing) Then
                'アウトプット設定インスタンスの生成
                dest = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the slot-1 server entry from the V34 server setting. The ServerType decides which
        ''' field becomes ServerName and which detail block is filled; for example, "Nds" takes
        ''' NdsTree for the name and fills NdsInfo. An unrecognised ServerType returns an entry with
        ''' constructor defaults only.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) _
                                            As DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

            'サーバー設定タグのServerType要素の値に応じて、対応する認証サーバー詳細情報タグの値を格納
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        ' The server-setting entry is always given IsEntryInfo True, whereas
                        ' domain entries take it from their Entry string.
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag works on the freshly constructed entry, so it only changes
                        ' anything if the V61 constructor starts EditFlag at Deleted.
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


            Return dest
        End Function

        ''' <summary>
        ''' Turns one Active Directory domain entry into an authentication-server entry; unlike the
        ''' copier above, Entry is converted to the Boolean IsEntryInfo via ChengeBoolean, so an
        ''' empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                    As DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

            'サーバー設定タグのServerType要素の値に応じて、対応する認証サーバー詳細情報タグの値を格納
            With dest

                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With


            Return dest
        End Function

        ''' <summary>
        ''' Rewrites Deleted to Appended through the ByRef argument and leaves every other flag as
        ''' it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class
End Namespace
