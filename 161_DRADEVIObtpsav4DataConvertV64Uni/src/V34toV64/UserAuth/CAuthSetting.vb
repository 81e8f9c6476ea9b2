' Translates a V3.4 user-authentication setting into the V6.4 model. ConvertItem walks the setting
' section by section, turning text switches into Booleans through CCommon.ChengeBoolean and
' deriving the newer "All", "BlackOnly" and "Off" function-limit values. From the server setting
' it builds two lists: a copy of the Active Directory domains and a fixed table of authentication
' servers. The ConvertList overloads convert single entries for those lists, and the ones that
' create server entries pass each entry's edit flag through SetEditFlag. VB picks the overload by
' argument count and type, so the same name yields either a domain copy or a server entry.
Namespace V34toV64.UserAuth
    Public Class CAuthSetting
        ''' --------------------------------------------------
        ''' <summary>
        ''' 変換処理(V3.4からV6.4へ変換)
        ''' </summary>
        ''' <param name="source">変換元(V3.4)</param>
        ''' <param name="dest">変換先(V6.4)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV64.Device.UserAuth.CAuthSetting) As DataObjectV64.Device.UserAuth.CAuthSetting

            ' Loop counter shared by the three loops below; each For resets it before use.
            Dim iAutoCnt As Integer = 0
            ' Because dest is ByRef, an object created here also replaces the caller's Nothing
            ' variable. A caller-supplied object is filled in place and returned.
            If dest Is Nothing Then dest = New DataObjectV64.Device.UserAuth.CAuthSetting

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '動作モード関連
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V3.4 model keeps these switches as text, so each goes through
                    ' ChengeBoolean, where empty or Nothing text reads as False.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証タイプ関連
                Dim strAuthType As String
                With .AuthMode
                    ' The auth type is kept in a local because the test that builds the server
                    ' table runs inside the nested ServerSetting block, where the With target is
                    ' no longer AuthMode.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'サーバセッティング
                    With .ServerSetting
                        '機能制限
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are copied directly, without ChengeBoolean, unlike
                            ' the text switches above.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            '認セキュ、認ノルマ、認Boxリンクを一緒に扱う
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

                            ' V3.4との互換性をもたせるため、IsEnablePrint側にも反映する
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        'ActiveDirectoryドメインコレクション
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list is created on every call, so a reused dest loses its
                        ' previous domains. An empty source list runs the loop zero times.
                        .ActiveDirectoryDomainInfoList = New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For iAutoCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' With two arguments this calls the domain-to-domain overload, and
                            ' passing Nothing makes it allocate each copied entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iAutoCnt), Nothing))
                        Next

                        '認証タイプ情報リスト
                        Dim iAuthServerOut As Integer

                        ' 認証の種類がサーバの場合
                        iAuthServerOut = 1
                        ' iAuthServerOut holds the index of the next padding slot and starts at 1.
                        ' The branches below raise it past the entries they add, so that padding
                        ' brings the table to 20 entries.
                        .AuthenticationServerInfoList = New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' This is an exact, case-sensitive text match. Any other auth type skips
                        ' straight to padding, leaves DefaultServer unset and produces 20 blank
                        ' entries.
                        If strAuthType = "Server" Then
                            'サーバタイプ
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' A single argument of type CServerSetting selects the server
                                    ' overload, which yields the Index "1" entry for Active
                                    ' Directory.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iAuthServerOut = 2
                                    For iAutoCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains are added, so together with
                                        ' the server entry at most 20 are filled. For example, 3
                                        ' domains give 4 entries and leave iAuthServerOut at 5,
                                        ' while 25 domains stop at 20 entries and leave it at 21,
                                        ' which skips padding.
                                        If iAutoCnt < 19 Then
                                            ' A single domain argument selects the
                                            ' domain-to-server overload. The entry keeps the
                                            ' source's own Index, not its position in the table.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iAutoCnt)))
                                            iAuthServerOut = iAuthServerOut + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm add one entry built from the server setting and
                                    ' point the default at "1", whereas Active Directory uses the
                                    ' default domain name. For Nds the converter leaves that
                                    ' entry's Index unset.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iAuthServerOut = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iAuthServerOut = 2
                            End Select
                        End If
                        ' 認証の種類がサーバ以外、且つ、データが１件の時など
                        If iAuthServerOut <= 20 Then
                            For iAutoCnt = iAuthServerOut To 20
                                Dim objServerInfo As DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objServerInfo.Index = iAutoCnt.ToString
                                .AuthenticationServerInfoList.Add(objServerInfo)
                            Next
                        End If

                    End With
                    'トラックデータタイプ関連
                    With dest.TrackMode
                        ' dest is named explicitly because the enclosing With targets AuthMode,
                        ' while TrackMode belongs to dest itself.
                        .TrackType = source.TrackMode.TrackType
                    End With
                End With

                'パブリックユーザー設定
                With .PublicUserSetting
                    ' Public user identity fields, including Password, are copied unchanged.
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
                    '機能制限

                    '認セキュ、認ノルマ、認Boxリンクを一緒に扱う
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' These ...2 values read the source's ColorPrint and BwPrint IsPrint
                        ' flags, not the dest values filled further down. If enabled with colour
                        ' printing the result is "All"; with only black-and-white printing it is
                        ' "BlackOnly"; enabled with neither, EnablePrint2 keeps whatever dest
                        ' already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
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
                        ' Scan and fax decide on ColorSend.IsSend alone, so once enabled they are
                        ' always "All" or "BlackOnly" and are never left unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the same colour and black-and-white print rule as printing,
                        ' including leaving the value unassigned when neither print flag is set.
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
                    End With

                    'トータルプリントリミット
                    With .TotalPrint
                        ' Numeric limits are copied as they are; only the on/off text goes through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BWプリントリミット
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'カラープリントリミット
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信リミット
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
            End With

            Return dest

        End Function
        ''' --------------------------------------------------
        ''' <summary>
        ''' データ変換Activeドメイン(V3.4からV6.4へ変換)
        ''' </summary>
        ''' <param name="source">変換元(V3.4)</param>
        ''' <param name="dest">変換先(V6.4)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies the three domain fields unchanged. When dest is Nothing it is allocated here
            ' and, through ByRef, handed back to the caller's variable.
            If dest Is Nothing Then dest = New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
        ''' --------------------------------------------------
        ''' <summary>
        ''' データ変換サーバ設定(V3.4からV6.4へ変換)
        ''' </summary>
        ''' <param name="source">変換元(V3.4)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ConvertList = New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With ConvertList
                ' An unmatched server type returns the new entry with only its initial values.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property, so VB passes it ByRef by copying the value in
                        ' and writing it back after SetEditFlag returns.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' For Nds only the entry flag is set, leaving Index, ServerName and
                        ' ServerType at their initial values.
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
        End Function
        ''' --------------------------------------------------
        ''' <summary>
        ''' データ変換ActiveDirectory(V3.4からV6.4へ変換)
        ''' </summary>
        ''' <param name="source">変換元(V3.4)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ConvertList = New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With ConvertList
                ' Index and the domain name come straight from the V3.4 domain, the Entry text
                ' goes through ChengeBoolean, and ServerType is fixed to "ActiveDirectory".
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With
        End Function
        ''' --------------------------------------------------
        ''' <summary>
        ''' 編集フラグ補正
        ''' </summary>
        ''' <param name="enmEditFlag">編集フラグ</param>
        ''' <remarks></remarks>
        ''' --------------------------------------------------
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag)
            ' Only a Modified flag is changed, to Appended; every other value passes through
            ' unchanged.
            Select Case enmEditFlag
                'EditFlagが上書き保存だったら追加に補正
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
