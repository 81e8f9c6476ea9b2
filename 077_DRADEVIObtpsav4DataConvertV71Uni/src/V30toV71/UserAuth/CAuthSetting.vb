' Converts a V30 user-authentication setting into its V71 form, field by field. ConvertItem walks
' the common mode, the auth mode with its server setting, the track mode and the public-user
' setting. Along the way it turns string flags into Booleans through CCommon.ChengeBoolean and
' derives the new "All", "BlackOnly" and "Off" function-limit strings. It also builds an
' authentication server list that always ends with 20 entries: for server authentication the
' ConvertList overloads supply the primary entry and, for Active Directory, one entry per extra
' domain, and blank numbered entries fill the rest. SetEditFlag turns a Modified flag into
' Appended on each entry the overloads build.
Imports System
Imports System.Linq

Namespace V30toV71.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and returns it. Because dest is ByRef, a caller that passes
        ''' Nothing also gets the new object back in its own variable. IsMonochrome changes only how
        ''' the public user's print, print-send and copy limits are derived.
        ''' </summary>
        Public Shared Function ConvertItem _
        (ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting, _
         ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting

            ' Source auth type, tested at the server-list step to decide whether real server
            ' entries are built.
            Dim strAuthType As String
            ' One-based number of the next server-list slot to fill. The padding loop starts from
            ' it, so it must always equal the count of entries already added plus one.
            Dim authenticationServerInfoListIndex As Integer

            If dest Is Nothing Then
                dest = New v4.DataObjectV71.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' Any flag value that GetEditFlag does not map comes back as the V71 enum's zero
                ' value.
                .EditFlag = UnityToUnity.V30toV71.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean gives False for an empty or Nothing string and throws for text
                    ' that CBool cannot parse, so one malformed source flag stops the whole
                    ' conversion.
                    .IsNoAuthPrintOn = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These derived strings read the source's Boolean IsEnable properties,
                            ' not the string fields converted just above. Server-setting limits
                            ' only ever get "All" or "Off", never "BlackOnly".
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, so converting into an existing
                        ' object does not keep its old domains. This domain copy has no cap,
                        ' unlike the server list below.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        For idx As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing makes the ByRef overload allocate a new V71 domain
                            ' object for each source domain.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx), Nothing))
                        Next
                        ' Starts at 1, meaning no slot is filled yet; the branches below raise it
                        ' past each entry they add to the new list.
                        authenticationServerInfoListIndex = 1

                        .AuthenticationServerInfoList = New v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Only the "Server" auth type produces real server entries. Any other auth
                        ' type, or a server type outside the three cases below, leaves the index
                        ' at 1, so the list is all padding.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The primary entry is built from the server setting itself
                                    ' and takes slot 1.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authenticationServerInfoListIndex = 2
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Slots 2 to 20 leave room for 19 extra domains, and any
                                        ' later ones are skipped. For example, with 25 domains
                                        ' only i = 0 to 18 are added, the index ends at 21, and no
                                        ' padding follows.
                                        If i >= 19 Then Continue For
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        authenticationServerInfoListIndex += 1
                                    Next
                                ' Nds and Ntlm add only the primary entry; the domain list is not
                                ' read for them.
                                Case "Nds"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authenticationServerInfoListIndex = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    authenticationServerInfoListIndex = 2
                            End Select
                        End If
                        ' Pads with blank entries numbered from the next slot up to 20. For
                        ' example, Active Directory with 3 domains leaves the index at 5, so
                        ' entries "5" to "20" are added; a non-server auth type adds "1" to "20".
                        If authenticationServerInfoListIndex <= 20 Then
                            For i As Integer = authenticationServerInfoListIndex To 20
                                ' Padding entries set only Index, and unlike converted entries
                                ' they do not pass through SetEditFlag.
                                Dim item As v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                item.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(item)
                            Next
                        End If
                    End With
                End With
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' Identity, track and credential fields of the public user are copied unchanged,
                ' including the password string.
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
                    With .FunctionLimit
                        .IsEnablePrint = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax and scan limits have three states. Disabled gives "Off"; enabled
                        ' gives "All" when the source's ColorSend.IsSend is set and "BlackOnly"
                        ' otherwise. This reads the source Boolean, not dest.ColorSend, which is
                        ' written only at the end.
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

                        ' On a colour device, print, print-send and copy use the colour and
                        ' black-and-white print permissions to choose "All" or "BlackOnly". On a
                        ' monochrome device they get only "All" or "Off".
                        If Not IsMonochrome Then

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                ' If the limit is enabled but neither ColorPrint nor BwPrint
                                ' allows printing, no branch assigns, so EnablePrint2 keeps
                                ' whatever value dest already had. The same holds for print-send
                                ' and copy below.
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
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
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
                    ' Page limits are copied as they are; only the on/off and print flags go
                    ' through ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Written after the function limits above, which used the source's own IsSend,
                    ' so this assignment does not affect them.
                    .ColorSend.IsSend = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Copies one Active Directory domain into dest. It allocates dest when Nothing is passed
        ''' and returns the same object the caller's variable now holds.
        ''' </summary>
        Public Shared Function ConvertList _
        (ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary server-list entry according to ServerType. Active Directory and Ntlm
        ''' get slot "1", an active entry and their domain as server name. Nds sets only IsEntryInfo
        ''' to False and leaves Index, ServerType and ServerName as the constructor made them. Any
        ''' other type returns the freshly constructed item with nothing set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With item
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef, so the value SetEditFlag assigns is written
                        ' back to the item.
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
            Return item
        End Function

        ''' <summary>
        ''' Turns an extra domain into a server-list entry that keeps the domain's own Index.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Keeps the source domain's own Index rather than its slot position, and turns the
            ' Entry string into IsEntryInfo, so an empty Entry gives an inactive entry.
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo With {
                        .Index = source.Index,
                        .IsEntryInfo = UnityToUnity.V30toV71.Common.CCommon.ChengeBoolean(source.Entry),
                        .ServerType = "ActiveDirectory",
                        .ServerName = source.ActiveDirectoryDomain
                        }
            ' The domain name goes both into ServerName and into the Active Directory details.
            item.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(item.EditFlag)
            Return item
        End Function

        ''' <summary>
        ''' Only a Modified flag changes, becoming Appended; every other value is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.[Appended]
            End Select
        End Sub

    End Class

End Namespace
