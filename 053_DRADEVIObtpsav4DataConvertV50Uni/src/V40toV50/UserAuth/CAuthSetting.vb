' Converts the V40 user-authentication settings into the V50 model, including a fixed-size server
' list for the GUI. ConvertItem walks the common mode, auth mode, track mode and public-user
' settings in turn. It turns V40 string flags into Booleans through ChengeBoolean and derives the
' new three-state function limits ("All", "BlackOnly", "Off"). The ConvertList overloads each
' build one entry: a domain-info copy, the first server row from the flat server setting, or a
' further Active Directory row from a domain entry. Every server row passes through SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.Common.CCommon

Namespace V40toV50.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' コレクション間の変換処理
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' i is shared by the domain copy loop, the GUI domain loop and the padding loop; each
            ' For resets it.
            Dim i As Integer = 0

            ' A dest passed in is updated in place and returned, so the ByRef argument and the
            ' result are the same object. Source and dest sub-objects (CommonMode, AuthMode,
            ' TrackMode, PublicUserSetting and their children) are read without null checks, so
            ' all must be present.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            'EditFlag
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V40toV50.Common.CCommon.GetEditFlag(source.EditFlag)

            '共通設定
            With dest.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' String flags such as NoAuthPrintOn become Booleans, and an empty value gives
                ' False.
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            '認証モード
            Dim sAuthNo As String
            ' sAuthNo keeps the V40 AuthType and later decides whether the GUI server list gets
            ' real entries; only the value "Server" does.
            With dest.AuthMode
                '変換順番注意
                sAuthNo = source.AuthMode.AuthType
                '''''コピー・・・
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                '     ''''''・コレクションは、コピー・・・
                '''''サーバー設定　　　
                With .ServerSetting
                    '''機能制限
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        '''''""・新規に追加
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' These three-state fields come from the source's Boolean Is* properties,
                        ' not from the string flags converted just above. They only ever get "All"
                        ' or "Off"; "BlackOnly" appears only in the public-user settings.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"
                    End With

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    '''''""""・新規に追加
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    'ここにlist of dataの変換を入れる。
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    ' Every source domain entry is copied into a new V50 entry, with no cap. A
                    ' Nothing source list would throw on Count.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    '''''""""""・新規に追加
                    '■GUI 向けサーバ情報配列作成
                    Dim index_i As Integer = 1
                    Dim busItem19 As CAuthenticationServerInfo
                    .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                    ' Real rows are filled only when AuthType is "Server" and ServerType is
                    ' ActiveDirectory, Nds or Ntlm. Any other combination leaves index_i at 1, so
                    ' the list becomes 20 blank rows and DefaultServer is left untouched.
                    If sAuthNo = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                '１（一覧リスト１）[default server (DefaultActiveDirectoryDomain )]に登録
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Row 1 is built from the server setting itself, with Index "1".
                                ' index_i then points to the next free row.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index_i = 2
                                ' １（一覧リスト２以降）に登録（　DefaultActiveDirectoryDomain 以外のActiveDirectoryDomainInfo、個数は　最大１９　個まで）
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    'もし、個数は　最大１９　個を超えたら、　超えた分を切り捨て
                                    If i < 19 Then
                                        '１（一覧リスト２以降）に登録
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        ' index_i counts the rows added, so with three domain
                                        ' entries it ends at 5. Entries past the 19th are skipped,
                                        ' which caps index_i at 21: row 1 plus 19 domain rows fill
                                        ' all 20.
                                        index_i = index_i + 1
                                    End If
                                Next

                            ' Nds and Ntlm add only row 1 and set DefaultServer to that row's
                            ' index, "1".
                            Case "Nds"
                                .DefaultServer = "1" '１（一覧リスト１）に登録
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index_i = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index_i = 2
                        End Select

                    End If

                    '１９（一覧リスト１９）に登録　（　超えた分を切り捨て　）
                    If index_i <= 20 Then
                        ' Padding fills rows index_i through 20 with blank entries numbered by
                        ' position, so the list always ends with 20 entries. For Nds that is row 1
                        ' plus 19 blanks numbered 2 to 20; for three AD domains it is 1 + 3 + 16.
                        ' When index_i is 21 nothing is added.
                        For i = index_i To 20
                            busItem19 = New CAuthenticationServerInfo
                            busItem19.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(busItem19)
                        Next
                    End If
                End With
            End With

            ' トラック認証
            With dest.TrackMode
                ' Only TrackType is carried over for track mode.
                .TrackType = source.TrackMode.TrackType
            End With

            With dest.PublicUserSetting
                ''''''・通過するデータに伴い、プロパティの新規追加
                .AuthNo = source.PublicUserSetting.AuthNo
                '''''コピー・・・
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
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    ' The V50 three-state limits are derived from the source's V40 Boolean
                    ' properties (ColorPrint.IsPrint, BwPrint.IsPrint, ColorSend.IsSend), not from
                    ' the dest values set further down. Their order relative to those blocks
                    ' therefore does not matter. For print: enabled with colour gives "All",
                    ' enabled with black-and-white only gives "BlackOnly", and disabled gives
                    ' "Off".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then

                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            ' If print is enabled but neither colour nor black-and-white printing
                            ' is, EnablePrint2 is not assigned and keeps the value dest already
                            ' had.
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If

                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send and copy follow the same rules as print and read the same print
                    ' flags.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then

                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If

                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then

                        ' Scan and fax send depend only on colour sending: enabled without colour
                        ' gives "BlackOnly". Unlike the print fields, these are therefore always
                        ' assigned.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then

                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If

                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then

                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If

                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' Limit values are copied as they are, while IsLimitOn and IsPrint come from the
                ' V40 strings through ChengeBoolean.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'ユーザーのカラー送信
                With .ColorSend
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' サーバー設定のコレクション間の変換処理
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The target is created only when none is given; otherwise the caller's entry is
            ' overwritten and returned. Entry is copied unchanged here, unlike the GUI-row
            ' overload, which converts it to a Boolean.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' サーバー設定のコレクション間の変換処理
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
            ' Builds row 1 of the GUI server list from the flat V40 server setting. The row always
            ' gets Index "1" and IsEntryInfo True, and ServerName comes from the domain, NDS tree
            ' or NTLM domain, depending on the type. Any other ServerType returns an item holding
            ' only the defaults of a new CAuthenticationServerInfo. The type-specific info members
            ' are written without null checks.
            Dim busServerItem As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With busServerItem
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        SetEditFlag(busServerItem.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        SetEditFlag(busServerItem.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        SetEditFlag(busServerItem.EditFlag)
                End Select
            End With


            Return busServerItem
        End Function
        ''' <summary>
        ''' サーバー設定のコレクション間の変換処理
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
            Dim busServerItem As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With busServerItem
                ' Keeps the source Index rather than the caller's running index_i. Entry becomes
                ' IsEntryInfo through ChengeBoolean.
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                ' ServerType is fixed to ActiveDirectory whatever the source holds; ConvertItem
                ' calls this overload only from its ActiveDirectory branch, once per domain entry.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return busServerItem
        End Function
        ''' <summary>
        ''' The only Case assigns Modified to a flag already equal to Modified, and other values
        ''' fall through, so the flag comes back with the value it had. Callers pass the EditFlag
        ''' property ByRef, which VB handles by copying the value back into the property after the
        ''' call.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)

            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub

    End Class
End Namespace
