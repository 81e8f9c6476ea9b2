' Converts a V40 user-authentication setting into its V53 form. ConvertItem copies the common
' mode, auth mode, server setting, track mode and public-user setting into the sub-objects of the
' V53 object. Along the way it turns V40 flag members into booleans through CCommon.ChengeBoolean
' and derives the V53 "All", "Off" and "BlackOnly" function limits from the source booleans. It
' also builds the V53 authentication server list, always 20 entries long, from the V40 server type
' and Active Directory domain list using the ConvertList overloads, then pads unused positions
' with blank entries. SetEditFlag is applied to each server-list entry built from source data.
Namespace V40toV53.UserAuth
''' <summary>
''' All members are Shared and keep no state between calls.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' CAuthSettingの情報を変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
        Dim intCount As Integer = 0

        If IsNothing(dest) = True Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
        End If

        With dest
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Dim comm As DataObjectV53.Device.UserAuth.Parameter.CCommonMode = .CommonMode
            comm.LimitAction = source.CommonMode.LimitAction
            ' V40 flag members such as NoAuthPrintOn are converted to V53 booleans through
            ' ChengeBoolean; members that are already booleans, like IsEnableScanToUsb below, are
            ' copied directly.
            comm.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
            comm.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            comm = Nothing

            Dim mode As DataObjectV53.Device.UserAuth.Parameter.CAuthMode = .AuthMode
            ' The V40 auth type is kept so that the server list branch further down can test it.
            Dim tmp As String = source.AuthMode.AuthType
            mode.AuthType = source.AuthMode.AuthType
            mode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
            mode.AssignedAuthUser = source.AuthMode.AssignedAuthUser
            mode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
            mode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

            Dim server As DataObjectV53.Device.UserAuth.Parameter.CServerSetting = mode.ServerSetting
            Dim funcLimit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = server.FunctionLimit
            funcLimit.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
            funcLimit.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
            funcLimit.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
            funcLimit.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
            funcLimit.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
            funcLimit.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
            funcLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
            funcLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
            ' The V53 string limits for the server setting come from the source's IsEnable*
            ' booleans, not from the flag members converted above. True gives "All" and False
            ' gives "Off", so "BlackOnly" never appears here.
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                funcLimit.EnableCopy2 = "All"
            Else
                funcLimit.EnableCopy2 = "Off"
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                funcLimit.EnableScan2 = "All"
            Else
                funcLimit.EnableScan2 = "Off"
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                funcLimit.EnablePrintSend2 = "All"
            Else
                funcLimit.EnablePrintSend2 = "Off"
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                funcLimit.EnableFaxSend2 = "All"
            Else
                funcLimit.EnableFaxSend2 = "Off"
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                funcLimit.EnablePrint2 = "All"
            Else
                funcLimit.EnablePrint2 = "Off"
            End If

            funcLimit = Nothing

            server.ServerType = source.AuthMode.ServerSetting.ServerType
            server.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            server.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            server.NdsTree = source.AuthMode.ServerSetting.NdsTree
            server.NdsContext = source.AuthMode.ServerSetting.NdsContext
            server.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            server.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The domain list is rebuilt from scratch, so entries already on dest are dropped.
            ' Each domain is converted with the two-argument ConvertList, which allocates a new
            ' item because Nothing is passed.
            server.ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
            For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                server.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCount), Nothing))
            Next


            ' intIndex is the next position to fill in a server list that always ends with 20
            ' entries; it starts at 1 and rises by one for each real entry added.
            Dim intIndex As Integer = 1
            server.AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
            ' Real server entries are produced only for the "Server" auth type with a recognised
            ' server type. Otherwise intIndex stays 1 and all 20 positions become blank entries
            ' below.
            If tmp = "Server" Then
                Select Case (source.AuthMode.ServerSetting.ServerType)
                    Case "ActiveDirectory"
                        ' For Active Directory, the primary domain takes position 1 and the domain
                        ' list follows. With three domains, four entries are added, intIndex ends
                        ' at 5, and the padding loop adds positions 5 to 20, giving 20 in all.
                        server.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        server.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                        intIndex = intIndex + 1
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Only the first 19 domains are added so that, with the primary entry,
                            ' the list never exceeds 20; later domains still appear in
                            ' ActiveDirectoryDomainInfoList above.
                            If intCount < 19 Then
                                ' These entries keep the source's own Index string rather than
                                ' taking intIndex.
                                server.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intCount)))
                                intIndex = intIndex + 1
                            End If
                        Next
                    Case "Nds"
                        ' For NDS and NTLM the default server is "1", the index ConvertList gives
                        ' the single primary entry.
                        server.DefaultServer = "1"
                        server.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                        intIndex = intIndex + 1
                    Case "Ntlm"
                        server.DefaultServer = "1"
                        server.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                        intIndex = intIndex + 1
                End Select
            End If

            ' Pads the list to 20 with entries that carry only their position as Index; when 20
            ' real entries exist, intIndex is 21 and nothing is added.
            If intIndex <= 20 Then
                For intCount = intIndex To 20
                    Dim tmpAuthServerInfoList As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                    tmpAuthServerInfoList.Index = intCount.ToString()
                    server.AuthenticationServerInfoList.Add(tmpAuthServerInfoList)
                Next
            End If

            server = Nothing
            mode = Nothing

            Dim track As DataObjectV53.Device.UserAuth.Parameter.CTrackMode = .TrackMode
            track.TrackType = source.TrackMode.TrackType
            track = Nothing

            Dim pub As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = .PublicUserSetting
            pub.AuthNo = source.PublicUserSetting.AuthNo
            pub.UserType = source.PublicUserSetting.UserType
            pub.Address = source.PublicUserSetting.Address
            pub.UserName = source.PublicUserSetting.UserName
            pub.OverWritePassword = source.PublicUserSetting.OverWritePassword
            pub.Password = source.PublicUserSetting.Password
            pub.TargetTrackType = source.PublicUserSetting.TargetTrackType
            pub.TrackID = source.PublicUserSetting.TrackID
            pub.TrackName = source.PublicUserSetting.TrackName
            pub.IconID = source.PublicUserSetting.IconID
            Dim funcLimit2 As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = pub.FunctionLimit
            funcLimit2.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
            funcLimit2.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
            funcLimit2.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
            funcLimit2.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
            funcLimit2.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
            funcLimit2.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
            funcLimit2.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            funcLimit2.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

            ' Public-user limits also take colour into account. When printing is enabled, colour
            ' printing gives "All"; otherwise black-and-white printing gives "BlackOnly". If
            ' neither is allowed, EnablePrint2 keeps whatever value dest already had. Print-send
            ' and copy below follow the same rule.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                    funcLimit2.EnablePrint2 = "All"
                Else
                    If source.PublicUserSetting.BwPrint.IsPrint = True Then
                        funcLimit2.EnablePrint2 = "BlackOnly"
                    End If
                End If
            Else
                funcLimit2.EnablePrint2 = "Off"
            End If

            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                    funcLimit2.EnablePrintSend2 = "All"
                Else
                    If source.PublicUserSetting.BwPrint.IsPrint = True Then
                        funcLimit2.EnablePrintSend2 = "BlackOnly"
                    End If
                End If
            Else
                funcLimit2.EnablePrintSend2 = "Off"
            End If


            ' Scan and fax send consult only ColorSend, so when they are enabled without colour
            ' they always become "BlackOnly" with no further check.
            If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                If source.PublicUserSetting.ColorSend.IsSend = True Then
                    funcLimit2.EnableScan2 = "All"
                Else
                    funcLimit2.EnableScan2 = "BlackOnly"
                End If
            Else
                funcLimit2.EnableScan2 = "Off"
            End If

            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                    funcLimit2.EnableCopy2 = "All"
                Else
                    If source.PublicUserSetting.BwPrint.IsPrint = True Then
                        funcLimit2.EnableCopy2 = "BlackOnly"
                    End If
                End If
            Else
                funcLimit2.EnableCopy2 = "Off"
            End If

            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                If source.PublicUserSetting.ColorSend.IsSend = True Then
                    funcLimit2.EnableFaxSend2 = "All"
                Else
                    funcLimit2.EnableFaxSend2 = "BlackOnly"
                End If
            Else
                funcLimit2.EnableFaxSend2 = "Off"
            End If

            funcLimit2 = Nothing

            ' The function-limit block above reads colour and black-and-white permissions from the
            ' source, not from these dest objects, so copying the totals and colour settings
            ' afterwards changes none of those results.
            Dim sub1 As DataObjectV53.Device.UserAuth.Parameter.CTotalPrint = pub.TotalPrint
            sub1.Limit = source.PublicUserSetting.TotalPrint.Limit
            sub1.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
            sub1 = Nothing
            Dim sub2 As DataObjectV53.Device.UserAuth.Parameter.CBwPrint = pub.BwPrint
            sub2.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
            sub2.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
            sub2.Limit = source.PublicUserSetting.BwPrint.Limit
            sub2 = Nothing
            Dim sub3 As DataObjectV53.Device.UserAuth.Parameter.CColorPrint = pub.ColorPrint
            sub3.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
            sub3.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
            sub3.Limit = source.PublicUserSetting.ColorPrint.Limit
            sub3 = Nothing
            Dim sub4 As DataObjectV53.Device.UserAuth.Parameter.CUserColorSend = pub.ColorSend
            sub4.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            sub4 = Nothing
            pub = Nothing

        End With
        Return dest

    End Function
    ''' <summary>
    ''' ActiveDirectoryDomainInfoを変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If IsNothing(dest) = True Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest

    End Function


    ''' <summary>
    ''' ServerSettingの情報をAuthenticationServerInfoに変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
            Select Case (source.ServerType)
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is passed ByRef, so a Registered value on the new entry is turned
                    ' into Deleted and stored back.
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
    ''' ActiveDirectoryDomainInfoの情報をAuthenticationServerInfoに変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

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

    ''' <summary>
    ''' Changes only Registered to Deleted; every other edit flag is left as it was.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

        Select Case (enmEditFlag)
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Else
                'no-operation
        End Select

    End Sub
End Class
End Namespace
