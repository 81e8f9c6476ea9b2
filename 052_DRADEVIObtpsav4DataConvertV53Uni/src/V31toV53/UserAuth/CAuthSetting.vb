' Converts a V31 user-authentication setting into its V53 form. ConvertItem copies the common,
' auth, track and public-user sections, passing V31 flag values through CCommon.ChengeBoolean. It
' calls the ConvertList overloads to rebuild the Active Directory domain list and the
' authentication server list. The server list always ends with exactly twenty entries: when the
' auth type is "Server", the configured server fills slot 1 and any Active Directory domains
' follow; blank indexed entries fill the rest. SetEditFlag turns a Deleted edit flag on each built
' server entry into Modified.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V31toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest from source and returns that same object; when dest is Nothing a new V53
        ''' object is created and also handed back through the ByRef argument. Source and all its
        ''' sub-objects are read without Nothing checks. An existing dest keeps nothing from its two
        ''' server lists, because both are replaced with new lists below.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' One counter is reused by the domain copy, the domain-to-server loop and the padding
            ' loop.
            Dim intLoop As Integer = 0

            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' The edit flag goes through the shared helper rather than being assigned
                ' directly.
                .EditFlag = V31toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                'Common mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = V31toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = V31toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'Auth mode
                Dim strAuthType As String
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' Holds the number of the next free slot in the 1-based server list; it
                    ' decides where padding starts.
                    Dim intIndex As Integer

                    ' with Server setting
                    With .ServerSetting
                        'default
                        With .FunctionLimit
                            ' These booleans come from the V31 EnableX members, while the "2"
                            ' values below are chosen from the separate IsEnableX members.
                            .IsEnablePrint = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = V31toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            'fix bug 907708
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' The server-wide default limit only ever gets "All" or "Off";
                                ' unlike the public-user limits below, there is no "BlackOnly"
                                ' here.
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

                            ' end fix bug 907708
                        End With '.FunctionLimit

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Active directory domain info list
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop), Nothing))
                        Next

                        ' Reset to 1 so that, with no configured server, padding fills every slot
                        ' from 1 to 20.
                        intIndex = 1

                        ' Like the domain list, this list is new, so it holds only what this
                        ' method adds.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Slot 1 is seeded only when the auth type is exactly "Server" and the
                        ' server type is one of the three handled below; otherwise intIndex stays
                        ' 1.
                        If strAuthType = "Server" Then
                            Dim strServerName As String = source.AuthMode.ServerSetting.ServerType
                            If strServerName = "ActiveDirectory" Then
                                ' For Active Directory the default server is the default domain
                                ' name, while Nds and Ntlm use the slot number "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' Slot 1 is built from the server setting itself, which sets Index
                                ' "1" for these server types.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2

                                For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains are added, so slot 1 plus 19 domains
                                    ' gives 20 entries. For example, 25 domains add only the first
                                    ' 19 and leave intIndex at 21, so no padding runs. These
                                    ' entries keep the Index from their V31 source, not the value
                                    ' of intIndex.
                                    If intLoop < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))
                                        intIndex += 1
                                    End If
                                Next
                            ElseIf strServerName = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                            ElseIf strServerName = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intIndex = 2
                            End If
                        End If

                        ' Pads the list up to slot 20. For example, Active Directory with 3
                        ' domains leaves intIndex at 5, so slots 5 to 20 get 16 blank entries, 20
                        ' in all. With no configured server, slots 1 to 20 are all blank.
                        If intIndex <= 20 Then
                            Dim authServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' A padding entry carries only its Index, written as a string; all its
                            ' other fields are defaults.
                            For intLoop = intIndex To 20
                                authServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                authServerInfo.Index = intLoop.ToString()
                                .AuthenticationServerInfoList.Add(authServerInfo)
                            Next
                        End If
                    End With 'Server setting
                End With 'Auth mode

                'Track mode
                With .TrackMode
                    ' The track type is copied as it stands, with no conversion.
                    .TrackType = source.TrackMode.TrackType
                End With

                'Public user setting
                With .PublicUserSetting
                    ' Address, name, password and track details are copied verbatim; only flags go
                    ' through ChengeBoolean.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'public user function limit
                    With .FunctionLimit
                        .IsEnablePrint = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' When print is enabled, colour permission gives "All" and otherwise
                        ' black-and-white permission gives "BlackOnly". If neither IsPrint is
                        ' true, EnablePrint2 keeps whatever value dest already had. These checks
                        ' read the V31 IsPrint members, not the Print members converted further
                        ' down.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same three-way rule as print, driven by the same
                        ' colour and black-and-white print flags.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan depends only on ColorSend.IsSend, so an enabled scan always becomes
                        ' "All" or "BlackOnly" and is never left unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy is decided by the print flags, not by any copy-specific colour
                        ' setting.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule and is decided only by ColorSend.IsSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With '.FunctionLimit

                    ' Limits are copied as they are; only the on/off flags are converted.
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    .BwPrint.IsLimitOn = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .BwPrint.IsPrint = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit

                    .ColorPrint.IsLimitOn = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .ColorPrint.IsPrint = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit

                    .ColorSend.IsSend = V31toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With 'Public user setting

            End With 'dest

            ' The returned object is the same instance as dest.
            ConvertItem = dest
        End Function
        ''' <summary>
        ''' Copies one domain entry field for field. Entry is copied as it stands here, while the
        ''' overload further down converts it to a boolean. A Nothing dest gets a new object, which
        ''' is also returned through ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            ConvertList = dest

        End Function

        ''' <summary>
        ''' Builds the slot-1 server entry from the V31 server setting. Index is "1" and the entry
        ''' is always marked as entered. ServerName comes from the domain, the NDS tree or the NTLM
        ''' domain, depending on the type. Any other server type returns an entry with only default
        ''' values, but ConvertItem calls this only for the three types listed here.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim destItem As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With destItem
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        With destItem
                            ' The new entry's edit flag is passed by reference, so SetEditFlag can
                            ' change Deleted to Modified in place.
                            Call SetEditFlag(.EditFlag)
                        End With
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        With destItem
                            ' The same edit-flag adjustment is applied to the NDS entry.
                            Call SetEditFlag(.EditFlag)
                        End With
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        With destItem
                            ' The same edit-flag adjustment is applied to the NTLM entry.
                            Call SetEditFlag(.EditFlag)
                        End With
                End Select
            End With

            ConvertList = destItem
        End Function

        ''' <summary>
        ''' Turns one V31 Active Directory domain entry into a server-list entry. It keeps the
        ''' source Index and converts Entry through ChengeBoolean, so a domain that was not entered
        ''' stays unentered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim destItem As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With destItem
                .Index = source.Index
                .IsEntryInfo = V31toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                With destItem
                    ' As with the slot-1 entry, a Deleted flag on the new entry becomes Modified.
                    Call SetEditFlag(.EditFlag)
                End With
            End With

            ConvertList = destItem
        End Function

        ''' <summary>
        ''' Only Deleted is rewritten, to Modified; every other value is left alone. Because the
        ''' argument is ByRef, Visual Basic writes the new value back to .EditFlag even when that
        ''' member is a property.
        ''' </summary>
        Private Overloads Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
    End Class
End Namespace
