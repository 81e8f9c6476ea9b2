' Copies a user authentication setting from the V31 data object model into the V53 model, field by
' field. ConvertItem works through the source's common mode, auth mode, track mode and public user
' settings in turn. It fills the matching nested objects on the destination and derives the newer
' string function limits ("All", "BlackOnly" or "Off") from the older boolean flags. The
' ConvertList overloads each build a single list entry, and two of them pass the new entry's edit
' flag through SetEditFlag. The authentication server list is rebuilt on every call and always
' ends up with twenty entries, padded with empty numbered slots.
Namespace V31toV53.UserAuth
    ''' <summary>
    ''' Holds only shared members, so callers use it without creating an instance.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' convert sorce  to dest
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>CAuthSetting object </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' One counter serves both domain loops and the padding loop, and each For statement
            ' resets it before use.
            Dim i As Integer = 0
            ' dest is ByRef, so when the caller passes Nothing its variable receives the new
            ' object, which is also what is returned. A non-null dest is filled in place and keeps
            ' any field this method does not assign.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' Keeps the source auth type so the server list step, deep inside the nested With
            ' blocks, can decide whether to add a real server entry.
            Dim sAuthType As String
            ' edit flag
            With dest
                ' The edit flag goes through GetEditFlag rather than being copied directly, as the
                ' nested edit flags below are.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'common mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' auth mode
                With .AuthMode
                    sAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' auth server setting 
                    With .ServerSetting
                        ' function limit
                        With .FunctionLimit
                            ' The boolean Is properties are filled through ChengeBoolean. The
                            ' string "2" fields below are derived separately from the source's
                            ' IsEnable properties, and for the server setting only "All" or "Off"
                            ' is produced, with no black-only case.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' For example, IsEnableCopy True gives EnableCopy2 "All" and False
                            ' gives "Off". Scan, print-send, fax-send and print follow the same
                            ' pattern.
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

                        ' The server list below reads the server type from the source, not from
                        ' this copied value, so the order of these assignments does not affect it.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' end function limit

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                        ' active directory domain
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' convert list
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' The two-argument overload is chosen here, with Nothing, so each
                            ' entry is a fresh object. The list was just replaced, so entries from
                            ' an earlier fill of the same dest are dropped.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' authentication server info list
                        Dim ncount As Integer = 1
                        ' A new list is created on each call, so converting repeatedly into the
                        ' same dest does not accumulate server entries.
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' A real server entry is added only when the auth type equals "Server" and
                        ' the server type is one of the three handled strings. Otherwise ncount
                        ' stays 1 and every slot is padded blank.
                        If sAuthType = "Server" Then
                            Dim sServerType As String = source.AuthMode.ServerSetting.ServerType
                            If sServerType = "ActiveDirectory" Then
                                ' DefaultServer takes the default domain name for Active Directory
                                ' but "1" for Nds and Ntlm. For any other case it keeps whatever
                                ' dest already held.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The CServerSetting overload builds the main entry with Index
                                ' "1", after which ncount points to the next free slot number.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ncount = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries are taken (i from 0 to 18), so
                                    ' together with the main entry the list never passes 20. With
                                    ' 25 domains, 19 are added, ncount reaches 21 and no padding
                                    ' follows.
                                    If i < 19 Then
                                        ' The single-argument overload is used here, so each
                                        ' server slot keeps the domain's own Index.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        ncount += 1
                                    End If
                                Next
                            ElseIf sServerType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ncount = 2
                            ElseIf sServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ncount = 2
                            End If
                        End If
                        ' With three domains ncount is 5, so slots 5 through 20 get blank entries,
                        ' giving 1 + 3 + 16 = 20. With no server entry, ncount is 1 and all 20
                        ' slots are blank. Nds and Ntlm give 1 + 19.
                        If ncount <= (20) Then
                            Dim objServerInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For i = ncount To 20
                                objServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A padded entry gets only its slot number as a string Index.
                                ' Every other field keeps the value the constructor gave it.
                                objServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objServerInfo)
                            Next
                        End If
                    End With
                End With

                ' track mode
                With .TrackMode
                    ' Only the track type is carried over from the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The overwrite flag and password are copied unchanged, with no conversion.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' function limit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Print becomes "All" when color printing is allowed and "BlackOnly" when
                        ' only black-and-white printing is. When the function is on but neither
                        ' IsPrint is True, EnablePrint2 is not assigned and keeps its earlier
                        ' value in dest.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same color-then-black-and-white rule as print,
                        ' including the unassigned case.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan depends on the color send flag alone: "All" when color sending is
                        ' allowed, otherwise "BlackOnly". When the function is on, it is always
                        ' assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy takes its color decision from the print flags, not the send flags,
                        ' so it can be left unassigned just as print can.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors scan and is decided by the color send flag alone.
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

                    'total print
                    With .TotalPrint
                        ' The total print limit value is copied as-is, while its on flag goes
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' bw print
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' color print
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' color send
                    With .ColorSend
                        ' Only the send flag is carried over for color sending.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' Returns the same object the ByRef dest now refers to, so callers may use either.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry into the V53 domain-info type. As in ConvertItem, a Nothing dest
        ''' is replaced by a new object through the ByRef parameter. Entry is copied as-is here,
        ''' while the single-argument domain overload passes it through ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the first authentication server slot from the whole server setting, always with
        ''' Index "1" and IsEntryInfo True. It uses the domain or tree as ServerName and fills only
        ''' the info block for the matching type. For any other ServerType it returns a new object
        ''' with nothing set and no SetEditFlag call. ConvertItem calls it only for the three
        ''' handled types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With obj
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
            Return obj
        End Function

        ''' <summary>
        ''' Maps one Active Directory domain entry to a server slot. The slot number comes from the
        ''' domain's own Index rather than from its position in the list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With obj
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Rewrites the flag only when it equals enum value 4, setting it to 1, and leaves every
        ''' other value unchanged. Because the parameter is ByRef, VB writes the result back to the
        ''' entry's EditFlag whether that member is a field or a property.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case CType(4, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
                    enmEditFlag = CType(1, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            End Select
        End Sub
    End Class
End Namespace
