' Converts a V40 authentication setting into its V64 form. ConvertItem walks CommonMode, AuthMode
' with its server setting, TrackMode and PublicUserSetting. Along the way it turns V40 string
' flags into Booleans through CCommon.ChengeBoolean, and derives the V64 "2" function fields as
' "All", "BlackOnly" or "Off". The ConvertList overloads build the V64 Active Directory domain
' entries and the authentication server slots: slot 1 comes from the server setting, later slots
' come from domain entries. New server slots pass through SetEditFlag, which turns Registered into
' Appended, and the server list is padded with blank entries up to index 20.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V40toV64.Common
Imports v40Define = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports v64 = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine

Namespace V40toV64.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV64.Device.UserAuth.CAuthSetting) As v4.DataObjectV64.Device.UserAuth.CAuthSetting

            Dim intDestIndex As Integer = 0

            ' When dest is Nothing, a new object is created and, being ByRef, written back to the
            ' caller. The With blocks below never create CommonMode, AuthMode, ServerSetting,
            ' FunctionLimit or the PublicUserSetting parts, so they must already exist on dest.
            If dest Is Nothing Then
                dest = New DataObjectV64.Device.UserAuth.CAuthSetting
            End If

            With dest

                Dim strAuthType As String

                ' Same-named flag mapping; see CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V40 flags are strings: "" becomes False, other text goes through CBool.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthMode
                With .AuthMode
                    ' Kept aside so the Select below can decide, after the nested With blocks,
                    ' whether real server entries are built.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Booleans in V40 and are copied unchanged.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The server-side "2" fields are driven by the V40 Boolean Is*
                            ' properties, not by the string flags converted above. They only ever
                            ' become "All" or "Off", with no "BlackOnly" case.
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Activ ADドメインリスト変換
                        .ActiveDirectoryDomainInfoList = New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' A count of 0 makes the range 0 To -1, so nothing is added. The list
                        ' itself must not be Nothing. Passing Nothing selects the two-argument
                        ' overload, which creates each V64 entry.
                        For intCnt = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next

                        'AuthenticationServerInfoListの変換

                        '初期値をセット
                        Dim intDestCnt As Integer = 1
                        ' A new list replaces any existing one, so a reused dest does not
                        ' accumulate slots across calls.
                        .AuthenticationServerInfoList = New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the "Server" auth type produces real entries. For any other type
                        ' intDestCnt stays 1, and the padding below creates 20 blank slots indexed
                        ' 1 to 20.
                        Select Case strAuthType
                            Case "Server"
                                'サーバーの場合
                                '本体側のラベル取得
                                Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                                'ActiveDirectory
                                If (strServerType = "ActiveDirectory") Then
                                    ' The default Active Directory domain value is stored as the
                                    ' default server, while Nds and Ntlm use the fixed "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Slot 1 is built from the server setting itself, so the
                                    ' domain entries start at the second position.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intDestCnt = 2
                                    'まずエントリー1件目を設定 
                                    For intCnt = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                                        ' At most 19 domain entries are added after slot 1,
                                        ' keeping real entries at 20 or fewer. Example: with 25
                                        ' entries, intCnt 0 to 18 are added, intDestCnt ends at
                                        ' 21, and padding is skipped. With 3 entries, intDestCnt
                                        ' ends at 5 and padding adds 5 to 20.
                                        If (intCnt < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                            intDestCnt += 1
                                        End If
                                    Next
                                    'Nds、Ntlmは1件固定なのでどちらか1件目が固定で設定
                                ElseIf (strServerType = "Nds") Then
                                    ' Nds and Ntlm have a single server, so only slot 1 is added.
                                    ' An unrecognised server type adds nothing and leaves
                                    ' intDestCnt at 1.
                                    .DefaultServer = "1"
                                    '項目変換して追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intDestCnt = 2
                                ElseIf (strServerType = "Ntlm") Then
                                    .DefaultServer = "1"
                                    '項目変換して追加
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intDestCnt = 2
                                End If
                        End Select

                        '残りを設定：ラベル1を基準に作成
                        If (intDestCnt <= 20) Then
                            ' The loop includes 20. Example: intDestCnt 2 adds blank slots 2 to
                            ' 20, which is 19 entries, for 20 in total. When intDestCnt is exactly
                            ' 20, only slot 20 is added.
                            For Index = intDestCnt To 20
                                ' Blank slots get only an Index, counted from intDestCnt. The
                                ' Index values copied from the source domain entries are not
                                ' consulted.
                                Dim objAuthServerInfo As New DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthServerInfo.Index = Index.ToString
                                .AuthenticationServerInfoList.Add(objAuthServerInfo)
                            Next
                        End If

                    End With
                End With

                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'PUBLIC User
                'PublicUserSetting
                With .PublicUserSetting

                    ' Public user identity and track fields are copied as they are.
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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        ' With printing enabled, colour takes priority over black-and-white. If
                        ' neither IsPrint is True, EnablePrint2 is not assigned and keeps whatever
                        ' value dest already had.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan looks only at ColorSend. Enabled scanning without colour becomes
                        ' "BlackOnly", so here every enabled case gets a value.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print colour flags, so it has the same unassigned case
                        ' as EnablePrint2 when neither print flag is set.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax follows ColorSend in the same way as scan.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' These Booleans come from the V40 string Print, while the "2" fields
                        ' above read the separate V40 IsPrint Booleans.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' ActiveDirectory用
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A supplied dest is overwritten in place. Otherwise a new entry is created and handed
            ' back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                ' Entry is copied as it is here, whereas the server-slot overload below converts
                ' it to a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' AuthenticationServerInfo用（1件目にサーバーの内容をセット）
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Always a new entry. A ServerType other than the three cases returns it with only its
            ' constructor defaults.
            Dim dest As New v4.DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        '64bit側は配列で1件目となる
                        .Index = "1"

                        ' Slot 1 is marked as an entry, and its server name is the single Active
                        ' Directory domain.
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo is not created here, so the fresh V64 entry must
                        ' already hold it.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Changes the new entry's flag only if it starts as Registered.
                        SetEditFlag(.EditFlag)


                    Case "Nds"
                        '64bit側では削除
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        '64bit側は配列で1件目となる
                        .Index = "1"

                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the domain serves as both the server name and the Ntlm info.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)

                End Select
            End With
            Return dest

        End Function

        ''' <summary>
        ''' AuthenticationServerInfo用
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New v4.DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' The Index comes straight from the source, and Entry goes through ChengeBoolean,
                ' so "" gives a non-entry slot.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                '64bit側固定ラベルサーバー側はエントリーのみ
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' Same Registered-to-Appended rewrite as for slot 1.
                SetEditFlag(.EditFlag)
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Callers pass the EditFlag property ByRef, which works because VB copies the property
        ''' value in and assigns the result back after the call.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v64.EEditFlag)

            ' Only Registered is rewritten; every other flag passes through unchanged.
            Select Case enmEditFlag
                Case v64.EEditFlag.Registered
                    enmEditFlag = v64.EEditFlag.Appended

            End Select
        End Sub


    End Class
End Namespace
