' Converts V40 authentication settings into the V612 model. ConvertItem fills a destination,
' allocated when Nothing, section by section: common mode, auth mode with its server settings,
' track mode, then the public user. Text flags become Booleans through CCommon.ChengeBoolean, and
' the edit flag goes through CCommon.GetEditFlag. For the Server auth type, the ConvertList
' overloads build authentication server entries from the server setting and the domain entries,
' and the list is then padded so it holds exactly 20. Each server entry passes its edit flag
' through SetEditFlag, which turns OnError into Modified.
Imports OUTV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports OUTV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports OB40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports OB612 = DRADEVIO.bt.psa.v4.DataObjectV612
Namespace V40toV612.UserAuth

''' <summary>
''' 認証設定情報設定情報の設定を行う
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

#Region "認証設定情報設定情報設定 ConvertItem()"

    ''' <summary>
    ''' 認証設定情報設定情報設定
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As OB40.Device.UserAuth.CAuthSetting _
                                       , ByRef dest As OUTV612.Device.UserAuth.CAuthSetting _
                                       ) As OUTV612.Device.UserAuth.CAuthSetting

        ' 財産連携
        Dim intIdx As Integer = 0

        ' NULLチェック
        If (dest Is Nothing) Then

            ' NULLの時、メモリを確保
            dest = New OUTV612.Device.UserAuth.CAuthSetting()

        End If

        'The Authentication Method変換結果
        Dim strAuthMode As String

        ' コレクションアイテム設定
        With dest
            ' The edit flag is translated rather than copied because the V40 and V612 enums are
            ' distinct types.
            .EditFlag = V40toV612.Common.CCommon.GetEditFlag(source.EditFlag)       '共通する

            ' CommonModeクラスのデータ
            With .CommonMode
                ' LimitAction is copied as is, with no conversion between versions.
                .LimitAction = source.CommonMode.LimitAction                        '共通する
                ' Text flags from V40 become Booleans; an empty or missing value reads as False.
                .IsNoAuthPrintOn = V40toV612.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)         '共通する
                .IsNoAuthPullScanOn = V40toV612.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)   '共通する

                '終端処理
            End With

            ' AuthModeクラスのデータ
            With .AuthMode

                'B.変換先の項目がEnumの時に[ ]内を参照し、適切な値をセットする。
                'Unknown・None・AtAuthErrorの値がセットされた場合はログを出し、変換処理を中止する。
                'Serverの場合のみ[Authentication method]の値は[1)Authentication Service]を設定し、
                '[ServerType]の値を変換して代入し、
                '備考をもとに作成フラグを設定する
                strAuthMode = source.AuthMode.AuthType
                ' The auth type string is copied unchanged and was also saved in strAuthMode,
                ' which later decides whether the server list gets real entries or only blanks.
                .AuthType = source.AuthMode.AuthType                                '共通する
                ' ListOn, PublicUser and BoxAdmin go through ChengeBoolean, so any text other than
                ' empty, True/False or a number throws during conversion.
                .IsListOn = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)                          '共通する
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser                '案B共通する

                '案B:The [Name of the public user] on the device is set as the value of 
                '[Public user] in Auth Mode. when [Public user] is assigned to the
                '[Assigned Auth User]
                .IsPublicUser = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)                  '共通する

                .IsBoxAdmin = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)                      '共通する

                ' ServerSettingクラスのデータ
                With .ServerSetting
                    '■■■FunctionLimitクラスのデータ■■■
                    ' 値のセット
                    With .FunctionLimit
                        ' The V40 text flags are stored here as Booleans; the All/Off values
                        ' further down are derived separately from the source's own IsEnable
                        ' flags.
                        .IsEnablePrint = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)                  '共通する
                        .IsEnableScan = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)                  '共通する
                        .IsEnableFaxSend = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)             '共通する
                        .IsEnableCopy = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)                    '共通する
                        .IsEnablePrintSend = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)          '共通する
                        .IsEnableBox = V40toV612.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)                      '共通する

                        ' These two limits are assigned directly without ChengeBoolean, unlike the
                        ' flags above.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb                                                '共通する
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput                                                '共通する


                        ' No5632　10条件機能は追加、新規処理OptionのDataPatternsでの選択により、All/OFFとして変換します。
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Server-side limits map to only two levels: a source IsEnable flag
                            ' equal to True gives All and anything else gives Off. There is no
                            ' BlackOnly level here, unlike the public user block below.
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


                        '終端処理
                    End With

                    ' Server type and domain fields are copied as they are; the Select below reads
                    ' the same ServerType to decide which entries to create.
                    .ServerType = source.AuthMode.ServerSetting.ServerType          'Auth ServiceTypeと同一名称の場合、共通する
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain        '共通する
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain          '共通する
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree                '共通する
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext          '共通する
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword      '共通する
                    ' The default domain is copied alongside the domain list without checking that
                    ' it names one of the listed domains.
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain  '共通する

                    ' The domain list is rebuilt from scratch, so entries already in dest are
                    ' replaced; an empty source list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New OUTV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For intIdx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' The two-argument ConvertList overload copies one domain entry; passing
                        ' Nothing gives each entry its own new object.
                        .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIdx), Nothing))
                    Next



                    '■■■AuthenticationServerInfoListクラスのデータ■■■
                    'Auth Mode=「Server」の時、以下の通り変換する。
                    Dim intAuthenticationServerInfoListCount As Integer = 1

                    ' コレクション初期化
                    .AuthenticationServerInfoList = New OUTV612.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                    '[Authentication Method]が「1)Authentication Server」の場合、以下の通りに変換する。
                    If (strAuthMode = "Server") Then

                        '備考をもとに作成フラグを設定
                        ' ServerSetting.ServerType
                        Dim strServerType As String = source.AuthMode.ServerSetting.ServerType

                        ' Only the three known server types add entries. Any other type, or an
                        ' auth type other than Server, leaves the list empty and the counter at 1,
                        ' so the padding below supplies all 20 entries.
                        Select Case strServerType
                            ' Active Directory adds the main entry built from the server setting,
                            ' then one entry per configured domain.
                            Case "ActiveDirectory"
                                '共通の関数で設定
                                .AuthenticationServerInfoList.Add( _
                                    V40toV612.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                ' The counter always equals the number of entries added plus one,
                                ' which is the index the next padding entry will take.
                                intAuthenticationServerInfoListCount = 2

                                ' ActiveDirectoryDomainInfoListクラスのコレクション数分ループし、該当アイテムのデータをコピーする
                                For intIdx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                    ' Only indices 0 to 18 are taken, so at most 19 domain entries
                                    ' follow the main entry and the list never exceeds 20. With 25
                                    ' domain entries, 19 are added and the counter ends at 21.
                                    If (intIdx < 19) Then
                                        '共通の関数で設定
                                        .AuthenticationServerInfoList.Add( _
                                            V40toV612.UserAuth.CAuthSetting.ConvertList( _
                                                source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIdx)))
                                        ' Each added domain entry moves the counter on, so after k
                                        ' entries (k up to 19) it reads k plus 2.
                                        intAuthenticationServerInfoListCount = intAuthenticationServerInfoListCount + 1
                                    End If

                                Next
                            ' Nds and Ntlm contribute only the main entry built from the server
                            ' setting, leaving 19 slots for padding.
                            Case "Nds"
                                '共通の関数で設定
                                .AuthenticationServerInfoList.Add( _
                                        V40toV612.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListCount = 2
                            Case "Ntlm"
                                '共通の関数で設定
                                .AuthenticationServerInfoList.Add( _
                                        V40toV612.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListCount = 2
                        End Select

                    End If

                    Dim oAuthentication20 As OUTV612.Device.UserAuth.Parameter.CAuthenticationServerInfo

                    ' Pads up to slot 20 so the list always ends with exactly 20 entries; a
                    ' counter of 21 means the list is already full. For example, Ntlm leaves the
                    ' counter at 2, so 19 blank entries indexed 2 to 20 are added.
                    If (intAuthenticationServerInfoListCount <= 20) Then
                        ' Example: Active Directory with 3 domains gives 4 entries and a counter
                        ' of 5, so slots 5 to 20 are filled with 16 blanks for 20 in total.
                        For intIdx = intAuthenticationServerInfoListCount To 20
                            oAuthentication20 = New OUTV612.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' Padding entries carry only their slot number as Index; every other
                            ' field keeps the constructor's default.
                            oAuthentication20.Index = intIdx.ToString
                            .AuthenticationServerInfoList.Add(oAuthentication20)
                        Next
                    End If


                End With

                '終端処理
            End With

            ' TrackModeクラスのデータ
            With .TrackMode
                .TrackType = source.TrackMode.TrackType                             '共通する

                '終端処理
            End With

            ' PublicUserSettingクラスのデータ
            With .PublicUserSetting
                ' Public user fields, password included, are copied verbatim with no conversion or
                ' validation.
                .AuthNo = source.PublicUserSetting.AuthNo                           '共通する
                .UserType = source.PublicUserSetting.UserType                       '共通する
                .Address = source.PublicUserSetting.Address                         '共通する
                .UserName = source.PublicUserSetting.UserName                       '共通する
                .OverWritePassword = source.PublicUserSetting.OverWritePassword     '共通する
                .Password = source.PublicUserSetting.Password                       '共通する
                .TargetTrackType = source.PublicUserSetting.TargetTrackType         '共通する
                .TrackID = source.PublicUserSetting.TrackID                         '共通する
                .TrackName = source.PublicUserSetting.TrackName                     '共通する
                .IconID = source.PublicUserSetting.IconID                           '共通する

                ' FunctionLimitクラスのデータ
                ' 値のセット
                With .FunctionLimit
                    ' As with the server limits, text flags become Booleans here, while the
                    ' scan-to-USB and manual address input flags below are copied directly.
                    .IsEnablePrint = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                    ' No6237　10条件機能は追加、新規処理OptionのDataPatternsでの選択により、All/OFFとして変換します。
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' Print, print-send and copy pick a three-level value from the source's
                        ' Boolean print flags. If color printing is allowed the value is All;
                        ' otherwise, if black-and-white printing is allowed, it is BlackOnly. When
                        ' neither is set, the target value is left as it was.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        ' Off is chosen whenever the source function flag is not True, whatever
                        ' the color and black-and-white settings are.
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan and fax depend only on ColorSend: True gives All and anything else
                        ' gives BlackOnly, so these values are always assigned.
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
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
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

                    '終端処理
                End With

                ' TotalPrintクラスのデータ
                With .TotalPrint
                    ' Page limits are copied unchanged; only the on/off switches go through
                    ' ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit              '共通する
                    .IsLimitOn = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)    '共通する

                    '終端処理
                End With

                ' BwPrintクラスのデータ
                With .BwPrint
                    ' The V40 Print and LimitOn text become the IsPrint and IsLimitOn Booleans;
                    ' the Limit count is copied unchanged.
                    .IsLimitOn = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)       '共通する
                    .IsPrint = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)           '共通する
                    .Limit = source.PublicUserSetting.BwPrint.Limit                                                     '共通する

                    '終端処理
                End With

                ' ColorPrintクラスのデータ
                With .ColorPrint
                    .IsLimitOn = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)    '共通する
                    .IsPrint = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)        '共通する
                    .Limit = source.PublicUserSetting.ColorPrint.Limit                                                  '共通する

                    '終端処理
                End With

                ' ColorSendクラスのデータ
                With .ColorSend
                    .IsSend = V40toV612.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)           '共通する

                    '終端処理
                End With
            End With
        End With

        ' dest is ByRef, so the caller's variable and the returned value refer to the same filled
        ' object.
        Return dest

    End Function
#End Region


#Region "Active Directory Domain Info 項目コピー関数"

    ''' <summary>
    ''' Active Directory Domain Infoの転記を行う
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As OB40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       , ByRef dest As OB612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                              As OB612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' NULLチェック
        If (dest Is Nothing) Then
            ' NULLのときメモリ確保
            dest = New OB612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        ' アイテム設定
        With dest
            ' Copies the three domain fields unchanged into the V612 domain entry, which is
            ' allocated first when the caller passes Nothing.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With


        Return dest

    End Function

#End Region

#Region "Server Setting 項目コピー関数"

    ''' <summary>
    ''' Server Settingの転記を行う
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As OB40.Device.UserAuth.Parameter.CServerSetting _
                                          ) As OB612.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds one authentication server entry from the whole server setting; ConvertItem adds
        ' it as the list's main entry.
        Dim oAuthenticationServerInfo As OB612.Device.UserAuth.Parameter.CAuthenticationServerInfo _
                                                = New OB612.Device.UserAuth.Parameter.CAuthenticationServerInfo()


        ' The server type decides which fields are filled. An unrecognised type returns the new
        ' object with constructor defaults and an untouched edit flag.
        Dim strServerType As String = source.ServerType

        With oAuthenticationServerInfo

            Select Case strServerType

                Case "ActiveDirectory"
                    ' The main Active Directory entry always takes slot 1 and uses the domain as
                    ' its server name.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                    ' 編集フラグ設定
                    SetEditFlag(.EditFlag)

                Case "Nds"
                    ' For Nds only the entry flag is set, to False; index, name and type keep
                    ' their defaults.
                    .IsEntryInfo = False

                    ' 編集フラグ設定
                    SetEditFlag(.EditFlag)

                Case "Ntlm"
                    ' Ntlm mirrors the Active Directory case but takes its server name and domain
                    ' from NtlmDomain.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain

                    ' 編集フラグ設定
                    SetEditFlag(.EditFlag)


            End Select

        End With

        Return oAuthenticationServerInfo

    End Function

#End Region

#Region "Active Directory Domain Info 項目コピー関数"

    ''' <summary>
    ''' Active Directory Domain Infoの転記を行う
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As OB40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As OB612.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Converts a domain entry into an Active Directory server entry, used for the entries that
        ' follow the main one in the server list.
        Dim oAuthenticationServerInfo As OB612.Device.UserAuth.Parameter.CAuthenticationServerInfo _
                                     = New OB612.Device.UserAuth.Parameter.CAuthenticationServerInfo


        With oAuthenticationServerInfo
            ' Domain entries keep their source Index, so they follow the source numbering rather
            ' than counting on from the main entry's slot 1.
            .Index = source.Index
            ' Entry is text in V40; an empty value makes the entry inactive.
            .IsEntryInfo = V40toV612.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            ' The domain is written both as the server name and into ActiveDirectoryInfo, so the
            ' two stay equal.
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            ' 編集フラグ設定
            SetEditFlag(.EditFlag)
        End With

        Return oAuthenticationServerInfo

    End Function
#End Region


#Region "編集フラグ設定処理"
    ''' <summary>
    ''' 編集フラグを設定する
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As OB612.Device.Common.CEnumDefine.EEditFlag _
                                                             )

        ' Only OnError is rewritten, as Modified; every other flag, including whatever the new
        ' object's constructor set, passes through unchanged.
        Select Case enmEditFlag
            Case OUTV612.Device.Common.CEnumDefine.EEditFlag.OnError
                enmEditFlag = OUTV612.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select


    End Sub

#End Region


End Class

End Namespace
