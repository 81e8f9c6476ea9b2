' Converts the V322 authentication settings into the V69 model. ConvertItem walks the setting tree
' section by section. It turns text flags into Booleans through CCommon.ChengeBoolean, copies
' plain values, and derives the newer All, BlackOnly and Off function-limit strings from the
' source's Boolean flags. Its server section rebuilds two lists with the ConvertList overloads: a
' copy of the Active Directory domain list, and an authentication-server list that ends with
' exactly twenty entries. Each server entry built by a ConvertList overload passes its EditFlag
' through SetEditFlag.
Namespace V322toV69.UserAuth
    Public Class CAuthSetting

        ''' <summary>認証設定のデータクラス相互変換</summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                                        ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As DataObjectV69.Device.UserAuth.CAuthSetting) _
                                                                        As DataObjectV69.Device.UserAuth.CAuthSetting

            ' Shared loop counter for the two domain-list loops and the padding loop; each loop
            ' sets it afresh.
            Dim i As Integer = 0

            ' dest is ByRef, so a new object created here also reaches the caller. An existing
            ' dest is updated in place and keeps any member this method does not write.
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' source and every nested section read below are dereferenced without checks, so
                ' each must be non-null. EditFlag goes through GetEditFlag, so a V322 Modified
                ' flag arrives as Changed.
                .EditFlag = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon.GetEditFlag(source.EditFlag)

                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' LimitAction is copied as text, while the two no-auth switches are text in
                    ' V322 and Boolean in V69, and empty text becomes False.
                    .IsNoAuthPrintOn = DataConvertV69.UnityToUnity.V322toV69. _
                                                Common.CCommon.ChengeBoolean( _
                                                                    source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV69.UnityToUnity.V322toV69. _
                                                Common.CCommon.ChengeBoolean( _
                                                                    source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthMode
                Dim AuthType As String
                With .AuthMode
                    ' The auth type is kept in a local and later decides whether the
                    ' authentication-server list gets real entries ("Server") or only blank slots.
                    AuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    ' ListOn, PublicUser and BoxAdmin follow the same text-to-Boolean rule, while
                    ' AuthType and AssignedAuthUser are copied unchanged.
                    .IsListOn = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon.ChengeBoolean( _
                                                                        source.AuthMode.ListOn)    '22t
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon.ChengeBoolean( _
                                                                        source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon.ChengeBoolean( _
                                                                        source.AuthMode.BoxAdmin)

                    'ServerSetting
                    With .ServerSetting

                        With .FunctionLimit
                            ' These Is* values come from the source's text fields through
                            ' ChengeBoolean. ScanToUsb and AddressManualInput below are already
                            ' Boolean in the source and are copied directly.
                            .IsEnablePrint = DataConvertV69.UnityToUnity.V322toV69. _
                                                            Common.CCommon.ChengeBoolean( _
                                                                source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV69.UnityToUnity.V322toV69. _
                                                            Common.CCommon.ChengeBoolean( _
                                                                source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV69.UnityToUnity.V322toV69. _
                                                            Common.CCommon.ChengeBoolean( _
                                                                source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV69.UnityToUnity.V322toV69. _
                                                            Common.CCommon.ChengeBoolean( _
                                                                source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV69.UnityToUnity.V322toV69. _
                                                            Common.CCommon.ChengeBoolean( _
                                                                source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV69.UnityToUnity.V322toV69. _
                                                            Common.CCommon.ChengeBoolean( _
                                                                source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            'FW3.2用の新規項目
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' The *2 fields are derived from the source's Boolean Is*
                                ' properties, not from the text fields converted above, and for
                                ' server users they only take "All" or "Off". For example,
                                ' IsEnableCopy True gives EnableCopy2 = "All".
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

                        '22t
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Server identity values are copied unchanged whatever the auth type, so
                        ' they survive even when no server entries are built.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '2012/07/02 ActiveDirectoryDomainInfoListの変換を追加.
                        '(config12-161_OracleServerサーベイデータは通知外の認証サーバがある場合にインポートできない件対応)
                        .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth. _
                                                                    Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is replaced by a new list on each call and gets one
                        ' converted copy per source entry, in source order. The source list must
                        ' be non-null because its Count is read directly.
                        For i = 0 To source.AuthMode.ServerSetting. _
                                                ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as dest makes the two-argument ConvertList build a
                            ' new V69 item for each source entry.
                            .ActiveDirectoryDomainInfoList.Add( _
                                        V322toV69.UserAuth.CAuthSetting.ConvertList( _
                                                source.AuthMode.ServerSetting. _
                                                          ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' Cnt1 is the number of the next slot to fill. It starts at 1, so when
                        ' nothing is converted the padding loop below creates slots 1 through 20.
                        Dim Cnt1 As Integer = 1
                        ' This list is rebuilt on every call, so entries held by an existing dest
                        ' are discarded.
                        .AuthenticationServerInfoList = _
                            New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the exact text "Server" builds real entries. Any other auth type
                        ' leaves Cnt1 at 1, so the list becomes twenty blank entries numbered "1"
                        ' to "20".
                        If AuthType = "Server" Then
                            ' ServerType chooses which single primary entry is made, and only
                            ' Active Directory adds per-domain entries after it. Any other server
                            ' type adds nothing and leaves Cnt1 at 1.
                            Dim ServerType As String = source.AuthMode.ServerSetting.ServerType
                            'v2.1以降のサーベイデータとの互換性維持分　ここから追加.
                            If ServerType = "ActiveDirectory" Then
                                ' The primary Active Directory server becomes the first entry with
                                ' Index "1", and Cnt1 moves to 2.
                                .AuthenticationServerInfoList.Add(V322toV69.UserAuth.CAuthSetting. _
                                              ConvertList(source.AuthMode.ServerSetting))
                                Cnt1 = 2

                                ' The same domain list is read again, this time converted to
                                ' server-info entries, so each domain appears in both V69 lists.
                                For i = 0 To source.AuthMode.ServerSetting. _
                                                       ActiveDirectoryDomainInfoList.Count - 1
                                    '2012/07/03 認証サーバ情報が20件を超える場合、
                                    '           追加しない（処理そのものは続行）.
                                    If i < 19 Then
                                        ' At most 19 domain entries follow the primary one, which
                                        ' keeps the list at twenty. For example, 25 source domains
                                        ' add entries for i = 0 to 18, Cnt1 ends at 21 and no
                                        ' padding follows. Each added entry keeps the Index text
                                        ' of its source domain rather than Cnt1.
                                        .AuthenticationServerInfoList.Add( _
                                        V322toV69.UserAuth.CAuthSetting. _
                                        ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        ' Cnt1 rises with each added entry, so after n added
                                        ' domains (n at most 19) it equals n + 2.
                                        Cnt1 += 1
                                    End If
                                Next
                            ElseIf ServerType = "Nds" Then
                                ' For Nds the converted entry carries only IsEntryInfo = False and
                                ' the default Index, and the slots from 2 onward are padded.
                                .AuthenticationServerInfoList.Add(V322toV69.UserAuth.CAuthSetting. _
                                              ConvertList(source.AuthMode.ServerSetting))
                                Cnt1 = 2
                            ElseIf ServerType = "Ntlm" Then
                                ' Ntlm adds one entry named after the NTLM domain, then the slots
                                ' from 2 onward are padded.
                                .AuthenticationServerInfoList.Add(V322toV69.UserAuth.CAuthSetting. _
                                              ConvertList(source.AuthMode.ServerSetting))
                                Cnt1 = 2
                            End If
                        Else
                            '認証モードがServer以外の場合は、AuthenticationServerInfoListは取り込まない
                            '初期値のままにするため、ConvertListには誘導しない
                        End If

                        '2012/07/03 Cnt1(1〜20)の範囲内の場合.
                        If Cnt1 <= 20 Then
                            ' Fills the remaining slots with blank entries whose Index is the slot
                            ' number as text. For example, Active Directory with 3 domains gives
                            ' Cnt1 = 5, so slots 5 to 20 are added: 16 blanks after 4 real
                            ' entries, 20 in total.
                            For i = Cnt1 To 20
                                Dim AuthenticationServerInfoList As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                AuthenticationServerInfoList = New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                AuthenticationServerInfoList.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(AuthenticationServerInfoList)
                            Next
                        End If
                    End With
                End With

                'TrackMode
                With .TrackMode
                    ' TrackType is the only track-mode value copied.
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public-user values are copied as is, except the text switches below, which
                    ' go through ChengeBoolean.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType      '[2011/08/04] 実装が漏れ
                    .Address = source.PublicUserSetting.Address        '[2011/08/04] 実装が漏れ
                    .UserName = source.PublicUserSetting.UserName
                    ' OverWritePassword and Password are copied together unchanged, so the V69
                    ' object carries the same password state as the source.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'TotalPrint
                    With .TotalPrint
                        ' Each print block copies Limit unchanged and converts its text switches.
                        ' For example, LimitOn text "True" becomes IsLimitOn = True, and empty
                        ' text becomes False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                    ChengeBoolean( _
                                                                source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    With .ColorSend
                        ' The text Send feeds IsSend here, while the later scan and fax choices
                        ' read the source's own Boolean IsSend.
                        .IsSend = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                    ChengeBoolean( _
                                                            source.PublicUserSetting.ColorSend.Send)
                    End With
                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting. _
                                                                            FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting. _
                                                                            FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting. _
                                                                            FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting. _
                                                                            FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting. _
                                                                            FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon. _
                                                        ChengeBoolean( _
                                                                source.PublicUserSetting. _
                                                                            FunctionLimit.EnableBox)
                        ' These two flags are Boolean on both sides and are copied without
                        ' conversion.
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'ファンクション制限で登録されるデータを作成
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' For the public user, the *2 strings also depend on colour
                            ' permissions read from the Boolean IsPrint properties. Print,
                            ' print-send and copy become "All" when colour printing is allowed and
                            ' "BlackOnly" when only monochrome is; otherwise they keep the value
                            ' already in dest. For example, IsEnablePrint True, ColorPrint.IsPrint
                            ' False and BwPrint.IsPrint True give EnablePrint2 = "BlackOnly".
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            Else
                                'カラー印刷とモノクロ印刷の設定が「印刷を禁止」のため、
                                'Publicユーザのデフォルト値をそのまま使用
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            Else
                                'カラー印刷とモノクロ印刷の設定が「印刷を禁止」のため、
                                'Publicユーザのデフォルト値をそのまま使用
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax-send use ColorSend.IsSend instead of the print flags and
                        ' have no keep-existing branch, so an enabled function always becomes
                        ' "All" or "BlackOnly".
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
                            Else
                                'カラー印刷とモノクロ印刷の設定が「印刷を禁止」のため、
                                'Publicユーザのデフォルト値をそのまま使用　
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
                End With
            End With

            ' Returns the same object that dest now references.
            Return dest

        End Function

        ''' <summary>CActiveDirectoryDomainInfo -> CActiveDirectoryDomainInfo</summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                        ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                        ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                            As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Copies Index, Entry and domain unchanged into dest, creating dest when it is
            ' Nothing. Unlike the server-info overload, Entry stays text here.
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function


        ''' <summary>CServerSetting -> CAuthenticationServerInfo</summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                    ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
                      ) As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one server entry from the ServerType text. ActiveDirectory and Ntlm give
            ' Index "1", IsEntryInfo True and a ServerName set to the matching domain. Nds gives
            ' only IsEntryInfo False, and any other type returns a default instance.
            Dim dest As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .IsEntryInfo = False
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

        ''' <summary>CActiveDirectoryDomainInfo -> CAuthenticationServerInfo</summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                  ) As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Index and domain come from the source entry, so entries added by ConvertItem
                ' keep the numbering of the V322 domain list.
                .Index = source.Index
                ' Entry is converted with ChengeBoolean, so empty text is mapped to False.
                .IsEntryInfo = DataConvertV69.UnityToUnity.V322toV69.Common.CCommon.ChengeBoolean(source.Entry)
                ' ServerType is always set to "ActiveDirectory" for entries built by this
                ' overload, whatever the source holds.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Receives the entry's EditFlag ByRef. The only Case writes Appended back when the flag is
        ''' already Appended, so each value comes back as it was passed.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class
End Namespace
