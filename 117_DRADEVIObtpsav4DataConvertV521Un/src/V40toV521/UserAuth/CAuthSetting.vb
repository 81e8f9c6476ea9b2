' Converts a V40 user-authentication setting into a V521 one. ConvertItem copies the common,
' authentication, track and public-user settings, turning V40 string flags into Booleans with
' ChengeBoolean. It derives the V521 "...2" limit strings ("All", "BlackOnly", "Off") from the
' source's Boolean flags. It also builds the authentication-server list and pads it with blank
' indexed entries to 20 slots. The ConvertList overloads build single list entries, and
' SetEditFlag marks those built entries as Appended. The source's sub-objects are read without
' null checks, so the source must be fully populated.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V40toV521.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter


Namespace V40toV521.UserAuth
Public Class CAuthSetting
#Region "Convert"
    ''' <summary>
    ''' Fills dest and returns it; when dest is Nothing, a new object is created and assigned back
    ''' through the ByRef parameter. Nested V521 parts such as CommonMode, AuthMode.ServerSetting
    ''' and PublicUserSetting are written through With blocks and are not created here, so they must
    ''' already exist on the destination.
    ''' </summary>
    Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting _
            ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting

        '該当なし
        Dim intIndex As Integer = 0
        '認証タイプ
        Dim strAuthType As String
        ' Next Index value for the server list. It is set to 1 before the list is built and
        ' advances as entries are added, so the padding loop knows where to start.
        Dim intAuthenticationServerInfoListIndex As Integer

        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.CAuthSetting()
        End If

        With dest
            ' Goes through the enum mapper, so a V40 flag it does not list ends up as the V521
            ' zero value.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '共通モード設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                '認証なしコピー/FAXモード設定
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                '認証なしコピー/FAXモード設定
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            '認証モード動作設定
            With .AuthMode
                '認証タイプ
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                ' V40 keeps these switches as text. Empty text becomes False; text that CBool
                ' cannot read throws.
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                'サーバー設定
                With .ServerSetting
                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two are already Boolean on the V40 side, so they are copied
                        ' without conversion.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        ' The V521 "...2" strings come from the source's Boolean IsEnable...
                        ' flags, not from the string flags converted above. The server setting has
                        ' no colour split, so each value is either "All" or "Off".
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

                    'Active Directory Domain
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                    'Ntlm Domain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                    'Nds Tree
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree

                    'Nds Context
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext

                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    'DefaultServer
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    'ActiveDirectoryInfoListの設定
                    .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    ' Every V40 Active Directory domain entry is copied, whatever the count,
                    ' through the two-argument ConvertList overload; passing Nothing makes it
                    ' create each V521 entry.
                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                    Next

                    '20080915 IF要素の追加 Start
                    intAuthenticationServerInfoListIndex = 1

                    'AuthenticationServerInfoListの設定
                    .AuthenticationServerInfoList = New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Real server entries are added only when the authentication type is "Server".
                    ' For any other type, or an unmatched server type, the counter stays at 1 and
                    ' the list ends up with 20 blank entries indexed "1" to "20".
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Slot 1 is built from the main server setting's domain. The
                                ' default server comes from the V40 default domain instead of
                                ' being fixed to "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                '暫定 : 1件目は必ず登録する。
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListIndex = 2

                                ' Domain entries follow slot 1, but intIndex < 19 keeps at most 19
                                ' of them (source positions 0 to 18), so the list never exceeds
                                ' 20. With 3 domains the counter ends at 5; with 25 domains only
                                ' 19 are added and the counter ends at 21. These entries keep
                                ' their V40 Index values rather than the counter value.
                                For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If intIndex < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                        intAuthenticationServerInfoListIndex += 1
                                    End If
                                Next
                            Case "Nds"
                                ' The single entry added next has Index "1", so the default server
                                ' points at it.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListIndex = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intAuthenticationServerInfoListIndex = 2
                        End Select
                    End If

                    Dim objAuthenticationServerInfo As DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    ' Pads the list up to index 20 with empty entries that carry only their Index.
                    ' Example: Ntlm leaves the counter at 2, so entries "2" to "20" are added, 20
                    ' in all; a counter of 21 skips the padding.
                    If intAuthenticationServerInfoListIndex <= 20 Then
                        For intIndex = intAuthenticationServerInfoListIndex To 20
                            objAuthenticationServerInfo = New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuthenticationServerInfo.Index = intIndex.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If
                    '20080915 IF要素の追加 End

                End With '.ServerSetting

            End With '.AuthMode

            'トラックモード設定
            With .TrackMode
                ' Only the track type is carried over into TrackMode.
                .TrackType = source.TrackMode.TrackType
            End With

            '公開ユーザー設定
            'ユーザーすべてに設定を行うため、ここだけは過渡期データのコンバートが必要
            With .PublicUserSetting
                ' Identity, password, track and icon fields are copied unchanged; only the flag
                ' and limit members below are converted.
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
                With .FunctionLimit
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    ' For print, print-send and copy, colour print permission gives "All";
                    ' otherwise black-and-white permission gives "BlackOnly". If the function is
                    ' enabled but neither is set, the V521 value is not assigned and keeps
                    ' whatever dest already held. These tests read the source's Boolean IsPrint,
                    ' not the V521 values set further down.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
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

                    ' Scan and fax send have no black-and-white flag. Enabled with colour sending
                    ' gives "All", and enabled without it gives "BlackOnly". Example: IsEnableScan
                    ' True and ColorSend.IsSend False give EnableScan2 = "BlackOnly".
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
                'トータルプリント
                With .TotalPrint
                    ' Limits are copied as they stand; only the on/off and permission switches
                    ' pass through ChengeBoolean.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'モノクロプリント
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'カラープリント
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'USER単位でのカラースキャン送信制限
                With .ColorSend
                    .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies one Active Directory domain entry field by field, keeping Entry as text. Like
    ''' ConvertItem, it fills dest or creates one when dest is Nothing.
    ''' </summary>
    Public Shared Function ConvertList( _
    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
    ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds the first authentication-server entry from the main server setting: Index "1", marked
    ''' as an entry. Its server name is the AD domain, NDS tree or NTLM domain, depending on the
    ''' server type. For any other ServerType, the entry is returned with none of these set.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting _
            ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Runs after the entry is built, so a Registered flag on the new entry becomes
                    ' Appended.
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
    ''' Builds an authentication-server entry from one Active Directory domain entry. It keeps the
    ''' entry's Index, turns its Entry text into IsEntryInfo, and sets the server type to
    ''' "ActiveDirectory".
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
            .Index = source.Index
            ' Entry text must be empty, Boolean or numeric, or ChengeBoolean throws.
            .IsEntryInfo = ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest

    End Function


    '20080915 IF要素の追加 Start
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
        ' Only Registered changes, becoming Appended; every other flag is left as it is. Because
        ' the parameter is ByRef, callers can pass an entry's EditFlag and have it updated in
        ' place.
        Select Case enmEditFlag
            Case CEnumDefine.EEditFlag.Registered
                enmEditFlag = CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
    '20080915 IF要素の追加 End
#End Region

End Class
End Namespace
