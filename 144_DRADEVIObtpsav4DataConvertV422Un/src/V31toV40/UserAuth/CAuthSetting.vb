' Converts a V3.1 user-authentication settings object into its V4.0 counterpart. ConvertItem walks
' the source section by section: common mode, auth mode with its server settings, track mode and
' public user. It copies strings and limits as they are and passes flag values through
' Common.CCommon.ChengeBoolean. The ConvertList overloads build list items: one copies Active
' Directory domain entries, and two build authentication server entries, one from the server
' settings and one from a domain entry. Every server entry built by the overloads goes through
' SetEditFlag. The server list is then padded so that it ends with exactly 20 entries for every
' auth type.
Imports DRADEVIO.bt.psa.v3
Imports Common = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.Common
Namespace V31toV40.UserAuth
    ''' <summary>
    ''' Only shared members, so no instance state is kept; everything flows through parameters and
    ''' return values.
    ''' </summary>
    Public Class CAuthSetting

#Region "V3.1 to V4.0"

        ''' <summary>
        ''' Fills dest from source and returns the same object, which is also written back through
        ''' the ByRef dest. Members of a passed-in dest that are not assigned below keep their
        ''' previous values.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting _
        ) As DataObjectV40.Device.UserAuth.CAuthSetting


            Dim intLoop As Integer = 0

            ' A caller may pass Nothing to get a fresh V4.0 object; the new instance reaches the
            ' caller both through the ByRef parameter and the return value.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.CAuthSetting
            End If

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Kept in a local so the "Server" test further down can use it while the With
                ' block points at ServerSetting.
                Dim strAuthType As String

                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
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
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever a reused dest held, so domain entries are
                        ' never appended twice across repeated conversions.
                        .ActiveDirectoryDomainInfoList = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' Passing Nothing makes ConvertList create a new V4.0 item for each source
                        ' entry. The Index and Entry values are copied unchanged, and order
                        ' follows the source list.
                        For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop), Nothing))
                        Next

                        ' Holds the Index that the first padding entry will get: 1 when no server
                        ' entry was added, and one past the last real entry otherwise.
                        Dim intCount As Integer = 1
                        .AuthenticationServerInfoList = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Only the "Server" auth type produces real server entries. Any other auth
                        ' type, or a ServerType not matched below, leaves intCount at 1, giving 20
                        ' empty entries numbered "1" to "20".
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server comes from the V3.1
                                    ' default domain, whereas Nds and Ntlm point it at the entry
                                    ' built with Index "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                                    ' The main server becomes the first list entry, with Index
                                    ' "1", ahead of any extra domains.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2

                                    ' At most 19 domain entries are taken (intLoop 0 to 18), so
                                    ' together with the main entry the list never holds more than
                                    ' 20 real servers. Example: with 3 domains intCount ends at 5,
                                    ' padding adds entries 5 to 20, and the list has 20 items.
                                    ' With 25 domains only 19 are added, intCount reaches 21, and
                                    ' no padding follows.
                                    For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If intLoop < 19 Then
                                            ' These entries keep the Index stored in the V3.1
                                            ' domain entry rather than their position in the list.
                                            ' Only the padding entries are numbered from intCount.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))
                                            intCount += 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                            End Select
                        End If

                        ' Pads with empty entries numbered intCount through 20 inclusive. With
                        ' intCount 2 (one Nds or Ntlm entry) this adds 19 entries. With intCount 1
                        ' (no server entry) it adds 20. Nothing is added once intCount passes 20.
                        If intCount <= 20 Then
                            For intLoop = intCount To 20
                                Dim objAuthenticationServerInfo = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = intLoop.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                ' Track mode carries only its type across; it is copied as is.
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' Public user text fields, including Password and OverWritePassword, are copied
                ' without conversion.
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
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With

                    With .TotalPrint
                        ' Numeric limits are copied unchanged, and only the on/off flags go
                        ' through ChengeBoolean. The same pattern holds for the BwPrint and
                        ' ColorPrint blocks.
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

            ' Same reference as dest, so callers can use either the return value or the ByRef
            ' argument.
            Return dest

        End Function

        ''' <summary>
        ''' Copies one V3.1 domain entry into the V4.0 domain list type, reusing the given target or
        ''' creating one when Nothing is passed. Entry is assigned directly here, while the overload
        ''' that builds server entries converts it with ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal objV31ActiveDirectoryDomainInfo As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef objV40ActiveDirectoryDomainInfo As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If objV40ActiveDirectoryDomainInfo Is Nothing Then
                objV40ActiveDirectoryDomainInfo = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With objV40ActiveDirectoryDomainInfo
                .Index = objV31ActiveDirectoryDomainInfo.Index
                .Entry = objV31ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV40ActiveDirectoryDomainInfo

        End Function

        ''' <summary>
        ''' Builds the list entry for the main authentication server, picking the name source by
        ''' ServerType: the AD domain, the NDS tree or the NTLM domain. For any other ServerType the
        ''' new object is returned with none of these fields set.
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal objV30ServerSetting As DataObjectV31.Device.UserAuth.Parameter.CServerSetting _
        ) As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo


            Dim objAuthenticationServerInfo = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        ' Index "1" and IsEntryInfo True mark this as the first, active slot; the
                        ' DefaultServer value "1" set for Nds and Ntlm in ConvertItem refers to
                        ' this Index.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        ' Applied to the new object's current flag, so the result depends on the
                        ' default EditFlag of CAuthenticationServerInfo.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Turns one extra V3.1 Active Directory domain into a server entry. ServerName and
        ''' ActiveDirectoryInfo both take the domain name, and the type is always "ActiveDirectory".
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal objV30ActiveDirectoryDomainInfo As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                ' Entry goes through ChengeBoolean, as the rest of the file's flags do.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' ByRef lets the caller's EditFlag value be replaced; Registered becomes Modified.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)
            ' Only Registered is mapped. Any other flag value is left exactly as it was.
            Select Case enmEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub


#End Region


    End Class
End Namespace
