' Converts a V30 user-authentication setting into its V613 form, covering common and auth modes,
' server settings, tracking and the public user's limits. ConvertItem drives the work: it copies
' or parses each field and rebuilds the Active Directory domain list with the two-argument
' ConvertList. It then rebuilds the authentication-server list from a primary entry (ConvertList
' taking a server setting), per-domain entries (ConvertList taking a domain info) and numbered
' blank entries. The entries those overloads build pass through SetEditFlag, which turns
' Registered into Add. The monochrome flag only changes how the public user's print, print-send
' and copy levels are derived.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v4.BackupV613.MfpData
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace V30toV613.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' convert AuthSetting
    ''' </summary>
    ''' <param name="source">DataObjectV30.Device.UserAuth.CAuthSetting</param>
    ''' <param name="dest">DataObjectV613.Device.UserAuth.CAuthSetting</param>
    ''' <returns>DataObjectV613.Device.UserAuth.CAuthSetting</returns>

    Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting,
                               ByRef dest As bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting,
                               ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting

        ' Loop counter shared by the domain-list loop, the per-domain server loop and the padding
        ' loop; each For assigns its own start value.
        Dim IntFor As Integer = 0
        ' dest is ByRef, so a caller passing Nothing gets the new instance through both the
        ' argument and the return value, while an existing dest is updated in place. source and
        ' all of its nested objects are dereferenced without checks, so they must not be Nothing.
        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
        End If

        With dest
            '// Set EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '// Set CommonMode
            With .CommonMode
                ' LimitAction is copied as is. The two NoAuth switches are V30 strings parsed by
                ' ChengeBoolean, so empty or missing text becomes False.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            '// Set AuthMode
            Dim strAuthTypeTmp = source.AuthMode.AuthType
            ' The source auth type was saved in strAuthTypeTmp before this block; later it decides
            ' whether the authentication-server list gets any real entries.
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                ''// Set ServerSetting
                Dim intVersion As Integer
                ' intVersion holds the next Index number for blank padding entries. It starts at
                ' 1, becomes 2 once a primary server entry is added, and grows by one for each
                ' Active Directory domain entry.
                With .ServerSetting
                    '// Set FuntionLimit
                    With .FunctionLimit
                        ' The Is* fields come from parsing V30 string switches. The *2 level
                        ' fields below are derived from the V30 Boolean Is* properties, and for
                        ' server settings they are only ever "All" or "Off", never "BlackOnly".
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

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

                    '// Set ServerType
                    .ServerType = source.AuthMode.ServerSetting.ServerType

                    '// Set ActiveDirectoryDomain
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    ' These values are copied unchanged. The primary entry built below reads
                    ' ActiveDirectoryDomain or NtlmDomain from source, not from these copies.
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '// Set ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                    ' The destination list was replaced, not merged. Each V30 domain gets a fresh
                    ' V613 object because ConvertList receives Nothing as dest, and an empty
                    ' source list leaves an empty list.
                    For IntFor = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(IntFor), Nothing))
                    Next

                    '// Set AuthenticationServerInfoList
                    intVersion = 1
                    ' The authentication-server list is also replaced. Only auth type "Server"
                    ' with server type ActiveDirectory, Nds or Ntlm adds real entries; any other
                    ' combination leaves intVersion at 1, so padding fills Index "1" to "20".
                    .AuthenticationServerInfoList = New CAuthenticationServerInfoList()
                    Select Case strAuthTypeTmp
                        Case "Server"
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The primary entry built from the server setting takes slot
                                    ' 1, so intVersion moves to 2 before the domain entries are
                                    ' counted.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intVersion = 2
                                    For IntFor = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains (IntFor 0 to 18) become server
                                        ' entries, which caps real entries at 20. With 3 domains
                                        ' intVersion ends at 5 and padding adds Index 5 to 20;
                                        ' with 19 or more it ends at 21 and no padding is added.
                                        ' Domain entries keep their own source Index values, which
                                        ' the padding numbering does not consult.
                                        If IntFor < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(IntFor)))
                                            intVersion = intVersion + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm contribute only the primary entry, so padding
                                    ' starts at Index 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intVersion = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intVersion = 2
                            End Select
                    End Select

                    '// Add AuthenticationServerInfo
                    Dim objTmp As CAuthenticationServerInfo

                    ' Real plus padding entries always total 20. For example, Nds gives 1 + 19,
                    ' three AD domains give 4 + 16, and a non-server auth type gives 0 + 20.
                    If intVersion <= 20 Then
                        For IntFor = intVersion To 20
                            objTmp = New CAuthenticationServerInfo
                            ' Padding entries get only a string Index. Their other fields keep
                            ' constructor values, and they do not go through SetEditFlag.
                            objTmp.Index = IntFor.ToString
                            .AuthenticationServerInfoList.Add(objTmp)
                        Next
                    End If

                End With
            End With

            ' Only TrackType is taken over from the V30 track mode.
            .TrackMode.TrackType = source.TrackMode.TrackType

            '// Set PublicUserSetting
            With .PublicUserSetting
                ' The public user's identity, password and tracking fields are copied unchanged.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                With .FunctionLimit
                    ' As with the server limits, the Is* flags are parsed from V30 strings. The *2
                    ' levels below use the V30 Boolean properties and, unlike the server limits,
                    ' can also be "BlackOnly".
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' Fax send and scan levels ignore IsMonochrome. An enabled function becomes
                    ' "All" when the V30 ColorSend.IsSend is True and "BlackOnly" otherwise; a
                    ' disabled one is "Off".
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' On a colour device the print, print-send and copy levels follow the V30
                    ' print permissions: ColorPrint.IsPrint gives "All", otherwise BwPrint.IsPrint
                    ' gives "BlackOnly". If the function is enabled but neither print flag is
                    ' True, the level is not assigned and keeps whatever dest already held.
                    If Not IsMonochrome Then
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    Else
                        ' On a monochrome device colour permissions are ignored, and each of the
                        ' three levels is just "All" or "Off" from its enable flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If
                End With

                With .TotalPrint
                    ' Limit values are copied as is. The LimitOn and Print switches are parsed
                    ' strings, so empty text reads as False.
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
                ' This ColorSend flag comes from the V30 Send string, whereas the fax and scan
                ' levels above were decided from the V30 ColorSend.IsSend Boolean.
                .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' convert ActiveDirectoryDomainInfo
    ''' </summary>
    ''' <param name="source">CActiveDirectoryDomainInfo</param>
    ''' <param name="dest">CActiveDirectoryDomainInfo</param>
    ''' <returns>CActiveDirectoryDomainInfo</returns>

    Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Copies a domain entry field for field. A new object is created when dest is Nothing,
        ' which is how ConvertItem calls it; otherwise the caller's object is overwritten.
        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' convert AuthenticationServerInfo
    ''' </summary>
    ''' <param name="source">CServerSetting</param>
    ''' <returns>CAuthenticationServerInfo</returns>

    Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds the primary authentication-server entry according to the server type.
        ' ActiveDirectory and Ntlm entries get Index "1", IsEntryInfo True, and the domain as
        ' server name and nested info. An Nds entry only gets IsEntryInfo False, leaving Index and
        ' names at constructor values. Any other server type returns the new object untouched,
        ' without the EditFlag adjustment.
        Dim objTmp As New bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objTmp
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
        Return objTmp

    End Function

    ''' <summary>
    ''' convert AuthenticationServerInfo
    ''' </summary>
    ''' <param name="source">CActiveDirectoryDomainInfo</param>
    ''' <returns>CAuthenticationServerInfo</returns>

    Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Entry goes through ChengeBoolean, so an empty Entry reads as False.
        Dim objTmp = New bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo With {
            .Index = source.Index,
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry),
            .ServerType = "ActiveDirectory",
            .ServerName = source.ActiveDirectoryDomain
            }
        ' The nested ActiveDirectoryInfo is set after construction because a Visual Basic object
        ' initializer can only assign top-level members. As a result, the domain name appears both
        ' as ServerName and in the nested info.
        objTmp.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        ' As with the primary entry, a new entry whose EditFlag is Registered is marked Add.
        SetEditFlag(objTmp.EditFlag)
        Return objTmp

    End Function

    ''' <summary>
    ''' Set EditFlag
    ''' </summary>
    ''' <param name="enmEditFlag">EEditFlag</param>
    ''' <remarks>EEditFlag</remarks>

    Private Shared Sub SetEditFlag(ByRef enmEditFlag As bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag)

        ' Only Registered is rewritten, to Add; every other flag is left as passed. Because the
        ' parameter is ByRef, passing a member such as .EditFlag writes the new value back to it
        ' after the call.
        Select Case enmEditFlag
            Case bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
        End Select

    End Sub

End Class
End Namespace
