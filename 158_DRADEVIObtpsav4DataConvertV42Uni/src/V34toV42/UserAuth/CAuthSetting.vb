' Converts a V34 user-authentication setting object into its V42 counterpart, copying each section
' field by field and turning most V34 flag values into Booleans through CCommon.ChengeBoolean.
' ConvertItem is the entry point: it walks the common mode, authentication mode, tracking mode and
' public-user sections in turn. It calls the ConvertList overloads to turn the V34 Active
' Directory domain list and server setting into V42 list items. The V42 authentication server list
' always ends with twenty items, real servers first and blank numbered entries after. Each
' converted server entry passes through SetEditFlag, which turns a Registered edit flag into
' Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace V34toV42.UserAuth

    Public Class CAuthSetting

#Region "コンバーター（CAuthSetting）"

        ''' <summary>
        ''' Fills dest in place, creating it when the caller passes Nothing; because dest is ByRef,
        ''' the caller's variable then refers to the new object, which is also returned. Nested
        ''' sections that dest already holds are overwritten field by field, while its two server
        ''' lists are replaced with new ones. source and every nested section read below must be
        ''' non-null, or the conversion throws.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
            Dim index_ As Integer = 0
            If Not dest Is Nothing Then
            Else
                dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
            End If

            With dest
                '編集フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '共通モード設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Most V34 on/off values go through ChengeBoolean to become the V42 Is-
                    ' Boolean properties; LimitAction is copied unchanged.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証モード設定
                Dim authType_ As String
                With .AuthMode
                    ' Kept in a local because the Select Case below sits inside the ServerSetting
                    ' With block, where .AuthType would no longer refer to AuthMode.
                    authType_ = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two limits are copied directly, without ChengeBoolean, unlike
                            ' the other function limits above.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Every V34 domain entry is copied into the new V42 domain list with no
                        ' cap, unlike the server list built below.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For index_ = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index_), Nothing))
                        Next
                        ' index is the next free slot number in the twenty-slot server list; it
                        ' starts at 1 so that, when no real server is added, the padding fills
                        ' slots 1 to 20.
                        Dim index As Integer = 1
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Only the Server authentication type with an ActiveDirectory, Nds or Ntlm
                        ' server type adds real entries; any other combination leaves index at 1
                        ' and the list wholly blank.
                        Select Case authType_

                            Case "Server"
                                Dim serverType_ = source.AuthMode.ServerSetting.ServerType
                                Select Case serverType_
                                    Case "ActiveDirectory"
                                        ' For Active Directory the default server is the default
                                        ' domain name itself, while Nds and Ntlm point at slot
                                        ' "1".
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        index = 2
                                        For index_ = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Slot 1 already holds the primary domain, so at most
                                            ' 19 domain entries fit; the loop still runs over the
                                            ' whole list but adds nothing past the 19th. These
                                            ' entries keep their Index from the source, and index
                                            ' only counts them: three domain entries move index
                                            ' from 2 to 5.
                                            If index_ < 19 Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index_)))
                                                index += 1
                                            End If
                                        Next
                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        index = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        index = 2
                                End Select
                        End Select
                        ' Pads with blank entries numbered from index through 20, so the list ends
                        ' with twenty items. Example: Nds leaves index at 2 and adds slots 2 to
                        ' 20, nineteen entries; 19 or more Active Directory domains leave index at
                        ' 21 and no padding is added.
                        If index <= 20 Then
                            For index_ = index To 20
                                Dim item_ = New CAuthenticationServerInfo
                                item_.Index = index_.ToString
                                .AuthenticationServerInfoList.Add(item_)
                            Next
                        End If
                    End With
                End With

                '記録モード設定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '公開ユーザー設定
                With .PublicUserSetting
                    ' Public-user fields, including the password and its overwrite setting, are
                    ' copied exactly as stored in the V34 object.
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
                        ' Same function limits as the server setting above, again with the last
                        ' two copied directly rather than converted.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    ' Each print limit keeps its numeric value unchanged, while its on/off flags
                    ' are converted to Booleans.
                    With .TotalPrint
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
        ''' Copies one domain entry into the V42 domain type, creating dest when Nothing and
        ''' returning it; Entry is copied unconverted here, unlike the server-list overload that
        ''' turns it into IsEntryInfo.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If Not dest Is Nothing Then
            Else
                dest = New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the slot-1 server entry, taking the name from the Active Directory domain, NDS
        ''' tree or NTLM domain according to ServerType. An unmatched ServerType returns the new
        ''' entry with none of these fields set and its edit flag untouched. The nested
        ''' ActiveDirectoryInfo, NdsInfo or NtlmInfo object is written directly, so a new
        ''' CAuthenticationServerInfo must already hold it.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Applied after the fields are set so the entry joins the list with its
                        ' edit flag adjusted from whatever the new object started with.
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
        ''' Turns one V34 domain entry into an Active Directory server-list entry for slots 2
        ''' onward, keeping its Index and converting Entry into IsEntryInfo.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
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

#End Region

#Region "内部処理"
        ''' <summary>
        ''' Promotes a Registered edit flag to Modified through the ByRef argument; any other value
        ''' is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
#End Region

    End Class

End Namespace
