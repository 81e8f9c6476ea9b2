' Converts a V322 user-authentication setting into its V422 form. ConvertItem walks the common,
' authentication, server, track and public-user sections, copying plain values and turning V322
' string flags into Booleans with CCommon.ChengeBoolean. For server authentication it builds the
' V422 server list with the ConvertList overloads: slot 1 comes from the server setting itself
' and, for Active Directory, up to 19 more entries come from the domain list. Empty indexed
' entries then pad the list, so it always ends up with 20 entries. New server entries whose edit
' flag is Registered are switched to Appended by SetEditFlag.
Imports System
Imports System.Collections.Generic

Namespace V322toV422.UserAuth

    ''' <summary>
    ''' コンバートクラス（AuthSetting）
    ''' </summary>
    ''' <remarks> 
    ''' </remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source"> 入力オブジェクト </param>
        ''' <returns> 出力オブジェクト </returns>
        ''' <remarks> 
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' dest is ByRef, so a setting created here is also handed back through the caller's
            ' argument. The nested sections (CommonMode, AuthMode, TrackMode, PublicUserSetting
            ' and their children) are written through With without being created, so they must
            ' already exist on dest.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting
            End If

            Dim authType As String
            ' j is the number of the next server slot to fill; the padding loop fills slots j
            ' through 20.
            Dim j As Integer            'server count
            Dim autherInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' source and each nested source section are dereferenced without checks, so all of
                ' them must be non-null.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証方式タブ
                With .AuthMode
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    'サーバ設定項目機能制限
                    With .ServerSetting
                        '機能制限
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            '<----- V31 Change Start ----->
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            '<----- V31 Change End   ----->
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are copied as they stand rather than through
                            ' ChengeBoolean like the surrounding ones.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With

                        '認証サーバ情報
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        'UC-01 Add
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'UC-01 Add Start

                        ' Compose Active Domain List
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The whole domain list is copied with no length cap and whatever the
                        ' AuthType. Passing Nothing makes ConvertList create each V422 domain
                        ' entry.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next i

                        ' Starting at 1 means that when no server entry is added, padding fills
                        ' all 20 slots with indexes "1" to "20".
                        j = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the exact text "Server" builds server entries. A ServerType outside
                        ' the three cases adds nothing and leaves j at 1, so the list becomes 20
                        ' empty entries.
                        If authType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, while Nds and Ntlm use "1", the slot their
                                    ' single entry takes.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Slot 1 comes from the server setting, whose ConvertList
                                    ' fixes Index to "1"; j = 2 marks the next free slot.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    j = 2

                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Caps the domain entries at 19 so that, with slot 1, the
                                        ' list never exceeds 20. For example, with 25 domains only
                                        ' items 0 to 18 are added and j ends at 21, so no padding
                                        ' follows. The loop still visits every item.
                                        If i < 19 Then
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

                        ' Example: Active Directory with 3 domains leaves j = 5, so 16 empty
                        ' entries with Index "5" to "20" are added, 20 in total. Nds and Ntlm pad
                        ' "2" to "20".
                        If j <= 20 Then
                            For i = j To 20
                                autherInfo = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A padding entry carries only its index as text; every other
                                ' field keeps its constructor default.
                                autherInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(autherInfo)
                            Next
                        End If

                    End With
                End With

                'アカウントトラックモード
                With .TrackMode
                    ' TrackMode copies only TrackType.
                    .TrackType = source.TrackMode.TrackType
                End With

                'パブリックユーザー設定
                With .PublicUserSetting
                    ' Public-user identity and track fields, including Password, are copied
                    ' verbatim with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        '<----- V31 Change Start ----->
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        '<----- V31 Change End   ----->
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' The parentheses do no conversion; this value is copied as it stands,
                        ' like IsEnableScanToUsb below.
                        .IsEnableAddressManualInput = (source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    End With
                    'Total印刷
                    With .TotalPrint
                        ' Limit values are copied directly, while each LimitOn, Print and Send
                        ' flag goes through ChengeBoolean, so empty text gives False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'Black印刷
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Color印刷
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Color送信
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' The domain-to-domain overload fills the given oDest, or a new one when it is Nothing,
        ''' and copies Index, Entry and the domain name unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal oSource As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef oDest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If oDest Is Nothing Then
                oDest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With oDest
                .Index = oSource.Index
                .Entry = oSource.Entry
                .ActiveDirectoryDomain = oSource.ActiveDirectoryDomain
            End With

            Return oDest
        End Function

        'UC-01 Add
        Public Shared Function ConvertList(ByVal oSource As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the slot-1 server entry. Each branch sets Index "1" and IsEntryInfo True,
            ' then fills only its type's sub-info, which must already exist on the new object. A
            ' ServerType outside the three cases returns an entry left at its defaults.
            Dim oDest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oDest
                Select Case oSource.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = oSource.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = oSource.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB copies it in and writes the
                        ' result back after the call, and the change reaches oDest.
                        SetEditFlag(oDest.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = oSource.NdsTree
                        .NdsInfo.NdsTree = oSource.NdsTree
                        .NdsInfo.NdsContext = oSource.NdsContext

                        SetEditFlag(oDest.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = oSource.NtlmDomain
                        .NtlmInfo.NtlmDomain = oSource.NtlmDomain
                        SetEditFlag(oDest.EditFlag)
                End Select
            End With
            Return oDest
        End Function

        ''' <summary>
        ''' Turns one V322 domain into a V422 server entry that keeps the domain's own Index, so
        ''' slot numbers after slot 1 come from the source rather than from loop position.
        ''' </summary>
        Public Shared Function ConvertList(ByVal oSource As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim oDest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oDest
                .Index = oSource.Index
                ' Converted with ChengeBoolean, so empty text gives False; the domain-to-domain
                ' overload copies Entry as it is.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(oSource.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = oSource.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = oSource.ActiveDirectoryDomain
                SetEditFlag(oDest.EditFlag)
            End With
            Return oDest
        End Function

        ''' <summary>
        ''' Registered becomes Appended; every other flag is left unchanged, for example Modified
        ''' stays Modified.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
            End Select
        End Sub

    End Class

End Namespace
