' Converts the V30 user-authentication settings into the V53 model. ConvertItem walks the common,
' authentication, track and public-user sections in turn, turning text flags into Booleans through
' CCommon. It also derives the All, BlackOnly and Off permission strings from the source's Boolean
' flags. For server authentication it builds a 20-entry list of authentication servers: the
' ConvertList overloads turn the server setting and each Active Directory domain into entries, and
' numbered blanks fill the remaining slots. SetEditFlag is applied to each server entry built from
' the source.
Namespace V30toV53.UserAuth
    ''' <summary>
    ''' 入力データから出力データへ変換するクラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSettingクラスの変換
        ''' </summary>
        ''' <param name="source">３.0</param>
        ''' <param name="dest">4.0</param>
        ''' <param name="IsMonochrome">本体情報のカラー属性</param>
        ''' <returns>AuthSetting</returns>
        ''' <remarks>
        ''' AuthenticationInfoItem = DeviceInfoItem = 4.0.0.0 3.0.0.0 No.26
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                          ByVal IsMonochrome As Boolean _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' i is shared by the domain-list copy and the server-list loops, and each loop resets
            ' it.
            Dim i As Integer = 0

            ' dest is ByRef. When Nothing is passed, as the device converter does, a new setting
            ' is created and written back to the caller's variable. The source and its nested
            ' sections are read without Nothing checks, so a V30 setting missing any of them
            ' throws.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                '編集状態
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '共通モード
                With .CommonMode
                    ' LimitAction is copied unchanged. The print and pull-scan flags are text in
                    ' V30 and go through ChengeBoolean, where empty text becomes False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                '認証モード
                With .AuthMode
                    ' The auth type is kept in a local because, inside the nested With blocks
                    ' below, a leading dot refers to the server setting rather than the auth mode.
                    Dim strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバ設定オブジェクト
                    With .ServerSetting
                        'ファンクション制約
                        With .FunctionLimit
                            ' The IsEnable Booleans come from the V30 text fields, but the strings
                            ' ending in 2 are chosen from the source's separate IsEnable Booleans.
                            ' Server-side limits only ever get "All" or "Off", never "BlackOnly".
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        'サーバ種別
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        'Active Directory ドメイン
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        'NTLM ドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        'NDSツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        'NDSコンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        'パスワード付き認証
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '初期ログインドメイン
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ActiveDirectoryドメイン情報リスト
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' Every source domain is copied into the freshly created V53 domain list,
                        ' with no limit on count. The source list must not be Nothing, since Count
                        ' is read without a check. Passing Nothing as dest makes ConvertList
                        ' create each entry.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next

                        '認証サーバリストオブジェクト
                        Dim j As Integer = 1
                        ' The server list is rebuilt from scratch, so any entries an existing dest
                        ' held are discarded.
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only "Server" authentication gets real entries. For any other auth type,
                        ' or a server type not matched below, j stays at 1 and the list is filled
                        ' with twenty blank entries indexed 1 to 20.
                        If (strAuthType = "Server") Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default login
                                    ' domain text. Nds and Ntlm instead point at "1", the single
                                    ' entry they add.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry built from the server setting takes index
                                    ' 1, so j moves to 2 as the next free slot.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains are added, because slot 1
                                        ' already holds the primary entry and the list has 20
                                        ' slots. With 25 domains, domains 0 to 18 are added, j
                                        ' ends at 21 and no filler follows.
                                        If (i < 19) Then
                                            ' These entries take their Index text from the source
                                            ' domain, not from j, so j only counts how many slots
                                            ' are used.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            j = j + 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                            End Select
                        End If
                        ' j is the next free index. For example, one primary entry and three
                        ' domains leave j at 5, so fillers 5 to 20 are added and the list holds 20
                        ' entries. When j is over 20, no filler is added.
                        If (j <= 20) Then
                            ' In every branch the total comes to 20: one primary entry, up to 19
                            ' domains, then fillers. Fillers carry only an Index, keep the other
                            ' values the V53 constructor gives them, and are not passed to
                            ' SetEditFlag.
                            For i = j To 20
                                Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' The filler's Index is the decimal text of its slot number, in
                                ' the same form as the "1" given to the primary entry.
                                objAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                'トラックモード
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                '一般&パブリックユーザー設定
                With .PublicUserSetting
                    ' The public-user identity fields, password included, are copied as they are,
                    ' with no conversion or validation.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .FunctionLimit
                        ' As with the server limits, the Booleans come from the V30 text fields
                        ' and the strings ending in 2 from the source's own Boolean flags.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Fax and scan use the colour-send flag whatever IsMonochrome says.
                        ' Enabled with colour send gives "All", enabled without it gives
                        ' "BlackOnly", and disabled gives "Off".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' On a colour device, print, print-send and copy check colour printing
                        ' first, then black-and-white. Enabled with ColorPrint.IsPrint gives
                        ' "All", and enabled with only BwPrint.IsPrint gives "BlackOnly". When
                        ' enabled with neither flag set, nothing is assigned, so the field keeps
                        ' the value dest already had.
                        If (Not IsMonochrome) Then
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnablePrint2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnableCopy2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            ' On a monochrome device the colour and black-and-white print flags
                            ' are not consulted, and only "All" or "Off" is produced for these
                            ' three functions.
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With
                    ' The quota sections are copied after the permission strings. This order does
                    ' not matter, because the decisions above read the source's IsPrint and IsSend
                    ' values rather than these converted ones.
                    With .TotalPrint
                        ' Limit values are copied unchanged, while the on/off switches are text in
                        ' V30 and go through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ActiveDirectoryドメイン情報オブジェクト変換
        ''' </summary>
        ''' <param name="source">３.0</param>
        ''' <param name="dest">4.0</param>
        ''' <returns>CActiveDirectoryDomainInfo</returns>
        ''' <remarks>
        ''' ActiveDirectoryドメインオブジェクト
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The target is created only when none is given. A passed-in object is filled in place
            ' and returned, so the caller's reference and the return value are the same object.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                ' Index and Entry are copied as they are, unlike the server-entry overload, which
                ' turns Entry into a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' EditFlagは採取無し
            End With
            Return dest
        End Function

        ''' <summary>
        ''' サーバ設定オブジェクト用処理
        ''' </summary>
        ''' <param name="source">３.0</param>
        ''' <returns>CAuthenticationServerInfo</returns>
        ''' <remarks>
        ''' 認証サーバ情報オブジェクト
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Every call builds a new entry. Its Index is fixed at "1" because this is the primary
            ' server entry that goes first in the list.
            Dim objRet As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objRet
                ' ServerName and the type-specific info come from the field that matches the
                ' server type: the domain for Active Directory and Ntlm, and the tree for Nds,
                ' with the Nds context kept alongside it. A server type outside these three
                ' returns an entry with none of these fields set.
                Select Case (source.ServerType)
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag receives the entry's EditFlag property by reference, so VB
                        ' writes the value back to the property after the call.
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
            Return objRet
        End Function

        ''' <summary>
        ''' ActiveDirectoryドメイン情報オブジェクト用処理
        ''' </summary>
        ''' <param name="source">３.0</param>
        ''' <returns>CAuthenticationServerInfo</returns>
        ''' <remarks>
        ''' 認証サーバ情報オブジェクト
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one Active Directory domain into a server entry. Unlike the primary entry, its
            ' Index comes from the source domain, so the numbering follows the V30 data.
            Dim objRet As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objRet
                .Index = source.Index
                ' Entry goes through ChengeBoolean, like the other text flags, so empty text is
                ' turned into False here.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                ' The type and both name fields are set from the domain, so a domain entry matches
                ' a primary Active Directory entry except for its Index and entry flag.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objRet
        End Function

        ''' <summary>
        ''' enmEditFlag を取得し、EditFlag.Add_Row の場合、enmEditFlag を 1 にする
        ''' </summary>
        ''' <param name="enmEditFlag">enmEditFlag</param>
        ''' <remarks>この関数は、引数として与えられた EditFlag を変更します。</remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only the Appended case is matched, and it assigns Appended again, so the flag leaves
            ' the call with the value it came in with. Every other value falls to the empty
            ' branch.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
                    ' Ignore
            End Select
        End Sub

    End Class
End Namespace
