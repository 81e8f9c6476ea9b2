' Converts a V40 user-authentication setting object into its V53 counterpart, field by field.
' ConvertItem drives the work: it copies the common, auth, track and public-user groups, passing
' V40 flag values through CCommon helpers and deriving the V53 string function levels ("All",
' "BlackOnly", "Off") from V40 booleans. It also rebuilds the V53 authentication server list from
' the V40 server setting and domain list using the ConvertList overloads, then pads that list with
' empty numbered entries. Server entries built from a recognised server type pass through
' SetEditFlag, which turns Registered into Appended.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V40toV53.Common

Namespace V40toV53.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so no state is kept between calls and the methods
    ''' can be called in any order.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it when Nothing, and returns that same object; because dest is
        ''' ByRef, a caller passing a variable also gets the new instance in it. source and its
        ''' nested groups are read without null checks, so each must be present. Fields of dest that
        ''' no branch assigns keep whatever value they already held.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' One loop counter reused by the domain-copy loop, the domain-to-server loop and the
            ' padding loop.
            Dim intCnt As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            ' Captured from source before the nested With blocks so the server-list code inside
            ' .ServerSetting can test the auth type directly.
            Dim AuthType As String
            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    AuthType = source.AuthMode.AuthType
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
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' Server function levels come only from the V40 IsEnable flags: True
                            ' gives "All", False gives "Off". This block never produces
                            ' "BlackOnly".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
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
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Rebuilt from scratch, copying every V40 domain with no count cap, unlike
                        ' the server list below, which takes at most 19. Passing Nothing as a
                        ' second argument selects the two-argument ConvertList overload that
                        ' returns a domain info object.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next intCnt
                        ' move default server to 1st to set default
                        Dim idx As Integer = 1
                        ' Always rebuilt, and ends with 20 entries when there are at most 19
                        ' domains; idx tracks the next free 1-based slot that padding will start
                        ' from.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Only server authentication seeds real entries. For any other AuthType,
                        ' or a ServerType outside these three cases, idx stays 1 and the list
                        ' becomes 20 blank entries indexed "1" to "20".
                        If AuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, DefaultServer names the default
                                    ' domain, while Nds and Ntlm below use "1", the Index given to
                                    ' the primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The one-argument overload taking the whole server setting
                                    ' builds the primary entry with Index "1", so it sits first in
                                    ' the list.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    idx = 2
                                    For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Caps domain entries at 19 so that, with the primary
                                        ' entry, the list holds at most 20. Each domain entry
                                        ' keeps its V40 Index rather than idx. Example: with 3
                                        ' domains the list gets the primary plus three domain
                                        ' entries, idx ends at 5, and padding adds slots 5 to 20.
                                        If 19 > intCnt Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                            idx = idx + 1
                                        End If
                                    Next intCnt
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    idx = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    idx = 2
                            End Select
                        End If

                        ' Pads from idx through 20 with empty entries whose Index is the slot
                        ' number. With 19 or more domains idx reaches 21 and nothing is added; Nds
                        ' or Ntlm leave idx at 2, adding 19 blanks.
                        If idx <= 20 Then
                            For intCnt = idx To 20
                                ' A new instance per slot, so each padded list element is a
                                ' separate object.
                                Dim objAuthenticationServerInfo As New CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = intCnt.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' CAuthUserSetting
                With .PublicUserSetting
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
                        ' Public-user level: "All" when colour printing is allowed, else
                        ' "BlackOnly" when black-and-white printing is. If neither is allowed,
                        ' EnablePrint2 is not assigned and keeps dest's prior value. The test
                        ' reads the source's ColorPrint.IsPrint and BwPrint.IsPrint, not the Print
                        ' flags copied further down.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Same rule as print: colour gives "All", black-and-white only gives
                        ' "BlackOnly", neither leaves the field unassigned, and disabled gives
                        ' "Off".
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
                        ' Scan depends on colour send alone: "All" when ColorSend.IsSend is True,
                        ' otherwise "BlackOnly", so an enabled scan always assigns the field.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rule, including leaving EnableCopy2 unassigned
                        ' when neither colour nor black-and-white printing is allowed.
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
                        ' Fax send follows the scan rule: colour send gives "All", anything else
                        ' while enabled gives "BlackOnly".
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
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Only IsSend is set on the destination ColorSend group.
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry into dest, creating it when Nothing, and returns it; ConvertItem
        ''' uses it to rebuild ActiveDirectoryDomainInfoList. Index and Entry are carried over
        ''' unchanged, unlike the server-entry overload further down, which converts Entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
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
        ''' Builds the primary server entry for the V40 server type with Index "1", matching the
        ''' DefaultServer value "1" that ConvertItem sets for Nds and Ntlm. ServerName takes the AD
        ''' domain, NDS tree or NTLM domain of that type. For an unrecognised ServerType the new
        ''' object is returned with none of these fields set and SetEditFlag not called.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) _
                                    As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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
            Return objInfo
        End Function

        ''' <summary>
        ''' Turns one V40 domain entry into an extra Active Directory server entry. Index comes from
        ''' the source, and Entry passes through CCommon.ChengeBoolean to become IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                            As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo() With _
            {
            .Index = source.Index, _
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry), _
                .ServerType = "ActiveDirectory", _
                .ServerName = source.ActiveDirectoryDomain _
            }
            ' Set after the initializer because the domain lives on the nested ActiveDirectoryInfo
            ' object rather than on the entry itself.
            objInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            ' Adjusts whatever EditFlag the newly created entry starts with.
            SetEditFlag(objInfo.EditFlag)

            Return objInfo
        End Function

        ''' <summary>
        ''' Changes Registered to Appended in place through ByRef and leaves any other value
        ''' unchanged. It is called only on freshly created entries, so its effect depends on the
        ''' EditFlag default of the V53 server info type.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class

End Namespace
