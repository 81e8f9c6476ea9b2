' Converts a V40 authentication setting into the V55 model. ConvertItem walks the V40 object one
' section at a time and turns text flags into Booleans through CCommon.ChengeBoolean. It derives
' the V55 "All", "BlackOnly" and "Off" function-limit strings from V40 Booleans and builds a table
' of exactly 20 authentication-server entries. The three ConvertList overloads support this work:
' one copies an Active Directory domain entry, one turns the main server setting into server entry
' 1, and one turns an extra domain into a server entry. ConvertItem writes into nested objects of
' dest without creating them, so they must already exist on the dest it receives or creates.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V40toV55.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' source and every nested section it reads must be non-Nothing: CommonMode, AuthMode with
        ''' ServerSetting, its FunctionLimit and domain list, TrackMode, and PublicUserSetting with
        ''' its sub-blocks. When dest is Nothing, a new one is created and returned both through the
        ''' ByRef argument and as the result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting

            ' Keeps the source AuthType for the server-table decision further down, where only the
            ' value "Server" causes entries to be built from the server setting.
            Dim strTempData As String
            Dim iCnt As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The edit flag goes through the name-by-name mapping because V40 and V55 use
                ' separate enum types.
                .EditFlag = UnityToUnity.V40toV55.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V40 keeps these switches as text, so each one goes through ChengeBoolean. An
                    ' empty value becomes False, and text that CBool cannot read throws and stops
                    ' the whole conversion.
                    .IsNoAuthPrintOn = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                With .AuthMode
                    strTempData = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two flags are already Boolean in V40 and copy straight across.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' The V55 "...2" strings allow "All", "BlackOnly" and "Off". The
                            ' server function limit only ever yields "All" or "Off", taken from
                            ' the matching V40 Boolean flag.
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
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Copies the domain list one for one into a freshly created list. Passing
                        ' Nothing as the second argument selects the two-argument ConvertList
                        ' overload, which creates each new entry.
                        For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(UnityToUnity.V40toV55.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt), Nothing))
                        Next
                        ' iIndex ends up one more than the number of entries added from the server
                        ' setting, and it becomes the Index of the first padding entry. It starts
                        ' at 1 for the case where nothing is added.
                        Dim iIndex As Integer = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the "Server" auth type seeds the table from the server setting. Any
                        ' other auth type, or a ServerType not listed below, leaves the table
                        ' empty and iIndex at 1, so the padding produces 20 blank entries indexed
                        ' 1 to 20.
                        If strTempData = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, the default server is the default
                                    ' domain name. Entry 1 describes the main domain, built by the
                                    ' single-argument overload that takes a server setting.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(UnityToUnity.V40toV55.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2

                                    For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 extra domains (iCnt 0 to 18) are added after
                                        ' entry 1, so the table never grows past 20. The
                                        ' single-argument overload is chosen because each item is
                                        ' a domain info.
                                        If iCnt < 19 Then
                                            ' Each extra domain keeps its own V40 Index, while
                                            ' iIndex only counts the entries added.
                                            .AuthenticationServerInfoList.Add(UnityToUnity.V40toV55.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
                                            iIndex += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS and NTLM each carry a single server, so entry 1 is that
                                    ' server and the default is "1".
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(UnityToUnity.V40toV55.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(UnityToUnity.V40toV55.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    iIndex = 2
                            End Select
                        End If


                        ' Pads the table up to Index 20. For example, Active Directory with 3
                        ' extra domains ends with iIndex 5, and padding adds entries 5 to 20,
                        ' giving 20 in all. With 25 domains only 19 are taken, iIndex reaches 21
                        ' and no padding is added.
                        If iIndex <= 20 Then
                            For iCnt = iIndex To 20
                                Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = iCnt.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With


                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With


                ' Public-user fields copy straight across. Only the text flags in the sub-blocks
                ' below need conversion.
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
                        .IsEnablePrint = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        ' Print, print-send and copy become "All" when colour printing is allowed,
                        ' otherwise "BlackOnly" when black-and-white printing is. If the function
                        ' is on but neither flag is set, the string keeps whatever dest already
                        ' held. These tests read the source's Boolean IsPrint, so they do not
                        ' depend on the ColorPrint and BwPrint blocks below being converted first.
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

                        ' Scan and fax check only colour sending. Without it, an enabled function
                        ' becomes "BlackOnly", so these two strings are always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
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

                        'FaxType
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

                    ' Limits copy as they are; only the on/off and print/send text flags go
                    ' through ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Copies a domain entry into a V55 domain entry and keeps Entry in its text form. dest is
        ''' created when Nothing, which the list copy in ConvertItem relies on.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With


            Return dest
        End Function

        ''' <summary>
        ''' Builds server entry 1 from the main server setting. ServerName and the type-specific
        ''' info come from the domain, the NDS tree or the NTLM domain. A ServerType not listed here
        ''' returns a default entry with nothing set. The type-specific info objects are written
        ''' without being created, so a new CAuthenticationServerInfo must already hold them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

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
        ''' Turns an extra Active Directory domain into a server entry that is always of type
        ''' ActiveDirectory. Unlike the two-argument overload, it converts the text Entry flag into
        ''' the Boolean IsEntryInfo and always creates a new entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = UnityToUnity.V40toV55.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With
            Return dest
        End Function
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class
End Namespace
