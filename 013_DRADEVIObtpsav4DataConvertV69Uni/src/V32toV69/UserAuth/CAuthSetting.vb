' Converts V32 user-authentication settings into the V69 model. ConvertItem fills a
' caller-supplied or new V69 object section by section: edit flag, common mode, auth mode with its
' server setting, track mode and the public user settings. V32 string flags go through
' CCommon.ChengeBoolean and edit flags through CCommon.GetEditFlag. The three ConvertList
' overloads build the domain list and the authentication server list entries. The server list gets
' the configured server first, then its domains, and is then padded with blank numbered entries up
' to Index "20".
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V32toV69.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V32toV69.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V32toV69.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' device authinfo　convert
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV69.Device.UserAuth.CAuthSetting) As v4.DataObjectV69.Device.UserAuth.CAuthSetting
            ' One counter is reused by all three loops below; each loop resets it with its own For
            ' start value.
            Dim i As Integer = 0
            ' Passing an existing object updates it in place; Nothing makes a new one, and the
            ' caller's ByRef variable then points at it.
            If dest Is Nothing Then
                dest = New v4.DataObjectV69.Device.UserAuth.CAuthSetting()
            End If
            ' device Authentication
            With dest

                ' The edit flag is mapped through CCommon.GetEditFlag, so V32 values with no Case
                ' there arrive as the V69 enum's default.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' device Authentication DeviceAuthCommonMode
                With .CommonMode
                    ' Values are written into the CommonMode object dest already holds, as are
                    ' AuthMode, TrackMode and PublicUserSetting below, so those sub-objects must
                    ' exist once dest is constructed; the same holds for the source sections read
                    ' here.
                    .LimitAction = source.CommonMode.LimitAction
                    ' V32 keeps these flags as strings; ChengeBoolean turns an empty or Nothing
                    ' value into False.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' device authmode
                Dim authType As String
                Dim inttotal As Integer
                Dim strserver As String
                With .AuthMode
                    ' auth type
                    authType = source.AuthMode.AuthType
                    ' authType is captured so the server-list step later in this block can tell
                    ' whether server authentication is in use; only the exact text "Server"
                    ' counts.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'Device Authentication device authmode AuthServerSetting
                    With .ServerSetting
                        With .FunctionLimit
                            ' The Boolean flags come from the V32 string fields, while the
                            ' EnableXxx2 values further down are chosen from the V32 Is-prefixed
                            ' properties.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Scan-to-USB is copied directly rather than through ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' For the server function limits the second-form values are only "All"
                            ' or "Off", never "BlackOnly"; for example IsEnableCopy False gives
                            ' EnableCopy2 "Off".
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
                        ' A new domain list replaces whatever dest held, so repeated conversions
                        ' into the same object do not accumulate entries.
                        .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every V32 domain is copied here regardless of authType and without the
                        ' 19-entry cap used for the server list; the source list must be
                        ' non-Nothing since Count is read unchecked.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next i

                        'Device Authentication device authmode AuthenticationServerInfolist
                        inttotal = 1
                        ' inttotal is the Index of the first blank entry to append at the end: 1
                        ' when no server entry is added, 2 after the server's own entry, and one
                        ' more for each domain entry.
                        .AuthenticationServerInfoList = New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Any authType other than "Server" leaves the list with only the blank
                        ' entries.
                        If authType = "Server" Then
                            ' server type
                            strserver = source.AuthMode.ServerSetting.ServerType
                            ' A ServerType other than these three adds no server entry and keeps
                            ' inttotal at 1.
                            If strserver = "ActiveDirectory" Then
                                ' The server-setting overload of ConvertList makes the Index "1"
                                ' entry for the Active Directory server.
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                inttotal = 2

                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains (i from 0 to 18) are added, so the
                                    ' list never holds more than 20 real entries. With 25 domains,
                                    ' 1 + 19 entries are added, inttotal ends at 21 and no blank
                                    ' entries follow.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        inttotal = inttotal + 1
                                    End If

                                Next i

                            ElseIf strserver = "Nds" Then
                                ' For Nds the entry carries only IsEntryInfo False and its Index
                                ' stays at the constructor's value, yet inttotal still moves to 2,
                                ' so padding starts at "2".
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                inttotal = 2
                            ElseIf strserver = "Ntlm" Then
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                inttotal = 2
                            End If
                        End If
                        ' Blank entries are numbered from inttotal to 20. For example, Active
                        ' Directory with 3 domains gives 4 real entries plus Index "5" to "20", 20
                        ' in total. With no server, Index runs "1" to "20". When inttotal is
                        ' already 21 or more, nothing is added.
                        If inttotal <= 20 Then
                            For i = inttotal To 20
                                ' Each blank entry is a freshly constructed server info with only
                                ' its Index set.
                                Dim tmp As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                tmp.Index = i.ToString
                                .AuthenticationServerInfoList.Add(tmp)
                            Next
                        End If
                    End With
                End With

                ' Devcie Authentication TrackMode 
                With .TrackMode
                    ' Only the track type is carried over from the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Device Authentication PublicUserSetting
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' Password and OverWritePassword are copied as they are, with no conversion.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' Device Authentication PublicUserSetting FunctionLimit 
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Public-user print, print-send and copy values have three outcomes:
                        ' enabled with ColorPrint.IsPrint gives "All", enabled with only
                        ' BwPrint.IsPrint gives "BlackOnly", and disabled gives "Off". Enabled
                        ' with neither IsPrint set assigns nothing, so the field keeps its
                        ' previous value.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' These checks read the V32 source's IsPrint properties, not the dest
                            ' values set further down, so the order of the blocks does not matter.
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

                        ' Scan and fax depend on ColorSend.IsSend only: enabled without colour
                        ' sending gives "BlackOnly", e.g. IsEnableScan True and IsSend False
                        ' yields EnableScan2 "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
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

                    With .TotalPrint
                        ' Limit values are copied unchanged; only the on/off flag is parsed from
                        ' its string form.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'Device Authentication  PublicUserSetting  BwPrint
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' dest's IsPrint and IsSend flags are parsed from the V32 string fields
                        ' Print and Send, separate from the Is-prefixed properties used for the
                        ' EnableXxx2 choice above.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Device Authentication  PublicUserSetting  ColorPrint
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'Device Authentication  PublicUserSetting  ColorSend
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' The returned object is the same one left in the caller's ByRef dest.
            Return dest
        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfoList convert
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Like ConvertItem, this overload fills a supplied domain info or creates one when
            ' dest is Nothing; Index, Entry and domain are copied unchanged.
            If dest Is Nothing Then
                dest = New v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' AuthenticationServerInfo Convert
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the first server-list entry from the server setting; a ServerType other than
            ' the three Case labels returns the entry as constructed.
            Dim dest As New v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' AuthServerSetting AuthenticationServerInfolist
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' ActiveDirectory and Ntlm entries always take Index "1", the first
                        ' position in the list ConvertItem builds.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo is written into, so the new entry must already hold
                        ' that object; NtlmInfo below is used the same way.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        CAuthSetting.SetEditFlag(.EditFlag)

                    ' For Nds only IsEntryInfo is set; Index, ServerType and ServerName keep their
                    ' constructed values.
                    Case "Nds"
                        .IsEntryInfo = False
                        CAuthSetting.SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        CAuthSetting.SetEditFlag(.EditFlag)
                End Select

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Turns one Active Directory domain into a server-list entry. Unlike the server entry, its
        ''' Index comes from the source and its entered state from the Entry string, so an empty
        ''' Entry yields False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                CAuthSetting.SetEditFlag(.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' EDIT_FLAG
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag)
            ' The flag is taken by reference; the only Case writes back Appended when it is
            ' already Appended, so the flag keeps the value the entry was constructed with.
            Select Case enmEditFlag
                Case v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
