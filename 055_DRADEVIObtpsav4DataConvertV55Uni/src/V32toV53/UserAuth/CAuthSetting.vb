' Converts V3.2 user-authentication and department settings into the V5.3 structure. V3.2 text
' flags become Booleans through CCommon.ChengeBoolean, and the V5.3 All/BlackOnly/Off function
' levels are derived from V3.2 Boolean flags. V3.2 holds a single authentication server, so
' ConvertItem makes it entry 1 of the V5.3 server list, appends up to 19 Active Directory domains
' after it, and pads the list with blank indexed entries until it has exactly 20. The ConvertList
' overloads build those entries, and SetEditFlag turns each new server entry's registered flag
' into appended.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V32toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and returns it; when dest is Nothing a new object is created, and
        ''' ByRef hands it back to the caller. source and every part read below must be non-null,
        ''' and so must the sub-objects of dest written through the With blocks, since none of them
        ''' is checked.
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' Loop counter shared by the domain-list copy, the domain loop for the server list and
            ' the padding loop.
            Dim intCntAuth As Integer = 0

            ' Instance有無チェック
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                '■EditFlagの設定を行う    
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                ' ■CommomMode用データ
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V3.2 keeps these switches as text, so each one goes through ChengeBoolean,
                    ' and empty text becomes False.
                    .IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' ■AuthMode用データ
                With .AuthMode
                    ' AuthType is copied as text; its value "Server" later decides whether the
                    ' V3.2 server fills entry 1 of the V5.3 server list.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '認証用サーバー設定
                    With .ServerSetting
                        ' Function利用制限
                        With .FunctionLimit
                            ' These Is* Booleans come from the V3.2 text fields, whereas the *2
                            ' levels further down are derived from the separate V3.2 Boolean
                            ' properties of the same FunctionLimit.
                            .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            'Scan to USB機能・GJSD-1568対応
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            'Scanned documment retrieval(Function利用制限/詳細制限）
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                ' The server-side limits have only two levels: a true V3.2 flag
                                ' gives "All" and a false one gives "Off", so "BlackOnly" never
                                ' appears here.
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

                        ' The server type text is copied unchanged and also drives the Select Case
                        ' below, which matches only "ActiveDirectory", "Nds" and "Ntlm".
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        ' Defaultサーバードメイン(Active Directory)
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' 複数サーバ指定(Active Directory)
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every V3.2 domain entry is copied one-to-one, with no limit on the
                        ' count, and the source list must not be Nothing. Passing Nothing for dest
                        ' selects the two-argument ConvertList overload, so each call creates a
                        ' new V5.3 entry.
                        For intCntAuth = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCntAuth), Nothing))
                        Next

                        ' V3側の認証サーバー情報のカウントをセットする
                        Dim intCntServer As Integer = 1

                        ' V5側の認証サーバー情報IndexのMaxをセットする
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' V3側は認証サーバー情報を単一しか保持していない
                        If source.AuthMode.AuthType = "Server" Then
                            ' Entries are filled only for "Server" authentication with one of the
                            ' three recognised server types. Any other case leaves intCntServer at
                            ' 1, so the padding below creates 20 blank entries indexed "1" to
                            ' "20".
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' Active Directoryの場合
                                Case "ActiveDirectory"
                                    ' 初期サーバーにセット
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' 暗証番号下のサーバー設定項目を追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Entry 1 now holds the primary V3.2 server, so the next index
                                    ' to fill is 2.
                                    intCntServer = 2
                                    ' 複数サーバー(Active Directory)をセットする
                                    For intCntAuth = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' V3（暗証番号）のサポートをしているため、認証サーバー数を20にする
                                        If intCntAuth < 19 Then
                                            ' Only domains 0 to 18 are taken, so at most 19 follow
                                            ' entry 1, and they keep their V3.2 Index instead of
                                            ' being renumbered. Example: 3 domains leave
                                            ' intCntServer at 5, and the padding then adds indexes
                                            ' 5 to 20.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCntAuth)))
                                            intCntServer = intCntServer + 1
                                        End If
                                    Next
                                    ' Nds
                                Case "Nds"
                                    ' 初期サーバーにセット
                                    .DefaultServer = "1"
                                    ' 暗証番号下のサーバー設定項目を追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Nds and Ntlm carry no extra domains, so only entry 1 is
                                    ' filled, and DefaultServer points at its index "1".
                                    intCntServer = 2
                                    ' Ntlm
                                Case "Ntlm"
                                    ' 初期サーバーにセット
                                    .DefaultServer = "1"
                                    ' 暗証番号下のサーバー設定項目を追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCntServer = 2
                            End Select
                        End If

                        ' V5データに不足分があれば追加する（Nodeの順序制御に不備がないように）
                        If intCntServer <= 20 Then
                            ' Blank entries are indexed from intCntServer up to 20, so every path
                            ' ends with exactly 20 entries. Example: Nds gives entry 1 plus blanks
                            ' 2 to 20, while 19 or more domains push intCntServer to 21 and
                            ' nothing is added.
                            For intCntAuth = intCntServer To 20
                                Dim oAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Only Index is set on a padding entry; its other fields stay as
                                ' the new object has them.
                                oAuthenticationServerInfo.Index = intCntAuth.ToString
                                .AuthenticationServerInfoList.Add(oAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                ' ■TrackMode用データ
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' ■PublicUserSetting用データ
                With .PublicUserSetting
                    ' The public user's identity, password and department fields are copied as
                    ' they are, without conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' FunctionLimit
                    With .FunctionLimit
                        ' The *2 levels below combine each V3.2 Boolean enable flag with this
                        ' public user's print or send permissions. Those permissions are read from
                        ' the V3.2 source, so they do not depend on the dest print parts converted
                        ' further down.
                        .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'For Print 
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            ' An enabled print gives "All" when colour printing is allowed and
                            ' "BlackOnly" when only black-and-white printing is. With neither
                            ' allowed, EnablePrint2 is not assigned and keeps its earlier value.
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        'For PrintSend 
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            ' Print-send follows the same rule as print and is also keyed on the
                            ' print permissions.
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'For Scan
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            ' Scan checks only colour sending: when enabled it is "All" if colour
                            ' sending is allowed and "BlackOnly" otherwise, so it is always
                            ' assigned.
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'For Copy
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            ' Copy is keyed on the print permissions as well. Example: copy
                            ' enabled, colour print false and black-and-white print true gives
                            ' "BlackOnly".
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'For FaxSend
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            ' Fax send uses the colour-send permission like scan and falls back to
                            ' "BlackOnly".
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With
                    ' TotalPrint
                    With .TotalPrint
                        ' Limit values are copied as they are; only the on/off switches go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' BwPrint
                    With .BwPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' ColorPrint
                    With .ColorPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' ColorSend
                    With .ColorSend
                        .IsSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' The result is the same object the caller passed in dest, or the one created at the
            ' top.
            Return dest

        End Function

        ''' <summary>
        ''' 複数サーバー(Active Directory)のデータ変換
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Instance有無チェック
            If dest Is Nothing Then
                ' Because dest is ByRef, a new instance also reaches the caller's variable;
                ' ConvertItem passes Nothing, so it always gets a fresh entry.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index and Entry are copied unchanged here, whereas the server-list overload
                ' further down turns Entry into a Boolean.
                .Index = source.Index
                .Entry = source.Entry

                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds entry 1 of the V5.3 server list from the single V3.2 server. Each recognised type
        ''' fixes Index "1", marks the entry as in use and takes ServerName from that type's domain
        ''' or tree. For any other ServerType none of these is set, though ConvertItem calls this
        ''' only for the three recognised types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                Select Case source.ServerType
                    ' Server種別(Active Directory) の場合
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The type-specific part (ActiveDirectoryInfo, NdsInfo or NtlmInfo) is
                        ' written directly, so it must already exist on the new entry.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' マルチサーバーの対応によりV3データの編集フラグを個別で設定を行っています。
                        SetEditFlag(.EditFlag)
                        ' Server種別(Nds) の場合
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        ' マルチサーバーの対応によりV3データの編集フラグを個別で設定を行っています。
                        SetEditFlag(.EditFlag)
                        ' Server種別(Ntlm) の場合
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        ' マルチサーバーの対応によりV3データの編集フラグを個別で設定を行っています。
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return objAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Turns one V3.2 Active Directory domain into a V5.3 server-list entry, keeping its V3.2
        ''' Index instead of assigning a sequential one.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                ' Server種別(Active Directory) の場合
                .Index = source.Index
                ' Entry arrives as text, so an empty value marks the entry as not in use.
                .IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' マルチサーバーの対応によりV3データの編集フラグを個別で設定を行っています。
                SetEditFlag(.EditFlag)
            End With

            Return objAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' マルチサーバーの対応によりV3データの編集フラグを個別で設定を行っています。
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            ' Callers pass an EditFlag property ByRef, which Visual Basic handles by copying the
            ' value in and assigning the result back after the call. Only Registered changes,
            ' becoming Appended, and every other flag stays as it was.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class
End Namespace
