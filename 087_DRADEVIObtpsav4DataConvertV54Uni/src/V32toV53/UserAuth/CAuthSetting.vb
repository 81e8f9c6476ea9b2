' Converts a V32 user authentication setting into its V53 form. ConvertItem walks the source's
' common mode, auth mode with its server setting, track mode and public user setting. Along the
' way it turns string flags into Booleans through CCommon.ChengeBoolean and derives the All,
' BlackOnly or Off function limit strings. For server authentication it calls the ConvertList
' overloads to build the authentication server list, which is then padded with Index-only entries
' to 20 items. ConvertList also copies the Active Directory domain list entry by entry, and
' SetEditFlag is applied to each server entry it creates.
Namespace V32toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSetting32to53
        ''' </summary>
        ''' <param name="source"> CAuthSetting-v32 </param>
        ''' <param name="dest"> CAuthSetting-v53</param>
        Public Shared Function ConvertItem(
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting _
            , ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting _
            ) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' i is shared by the three loops below; each For resets it, so no value carries from
            ' one loop to the next.
            Dim i As Integer = 0

            ' dest is filled in place when given, or created here and handed back through both
            ' ByRef and the return value. The source and each of its sub-objects read below must
            ' be non-null, as none is checked.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The edit flag goes through GetEditFlag, so a V32 value outside its seven members
                ' becomes the V53 enum's zero value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '-- CommonMode
                With .CommonMode
                    ' LimitAction is copied as is, while the V32 string flags become Booleans; an
                    ' empty or Nothing string gives False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '-- AuthMode
                Dim authType As String
                With .AuthMode
                    ' The auth type is kept in a local because the nested With blocks below rebind
                    ' the leading dot to ServerSetting and FunctionLimit; it later decides whether
                    ' any real server entries are built.
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    '-- Server Setting
                    Dim newServerSetting As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    With .ServerSetting
                        '-- Function Limit
                        With .FunctionLimit
                            ' These Booleans are parsed from the V32 string fields; the
                            ' EnableCopy2 and other strings ending in 2 further down are taken
                            ' from the separate V32 Boolean properties instead.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)

                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' For the server setting each of these strings has only two states: a
                            ' True source flag gives "All" and False gives "Off"; "BlackOnly"
                            ' appears only in the public user limits.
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

                        '-- Function Server Setting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' The server type, domain, NTLM, NDS and password fields are copied
                        ' unchanged before the two lists are rebuilt.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, and every source domain is
                        ' copied with no cap; the capped server list below is built from the same
                        ' source list.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' The explicit = Nothing matters: a VB local declared inside a loop
                            ' keeps its value between iterations, so without it ConvertList would
                            ' refill the first object and the list would hold the same instance
                            ' repeatedly.
                            Dim objActiveDirectoryDomainInfo As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), objActiveDirectoryDomainInfo))
                        Next

                        ' indexCountActive is the Index the first placeholder will get, one past
                        ' the last real entry; it stays 1 when no real server entry is added.
                        Dim indexCountActive = 1
                        .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the "Server" auth type adds real entries, and only for
                        ' ActiveDirectory, Nds or Ntlm; any other combination leaves the list to
                        ' the placeholders, which then take Index 1 to 20.
                        If authType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The default Active Directory domain becomes the default
                                    ' server, while Nds and Ntlm always point to "1", the primary
                                    ' entry's Index.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry built from the server setting itself takes
                                    ' slot 1 with Index "1", so counting continues from 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    indexCountActive = 2

                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Domain entries fill at most 19 slots after the primary
                                        ' one. With 3 domains indexCountActive ends at 5; with 25
                                        ' domains only the first 19 are added and it ends at 21.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            indexCountActive = indexCountActive + 1
                                        End If
                                    Next
                                    Exit Select
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    indexCountActive = 2
                                    Exit Select
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    indexCountActive = 2
                                    Exit Select
                            End Select
                        End If

                        ' Placeholders carry only an Index. They are added only while
                        ' indexCountActive is at most 20.
                        If indexCountActive <= 20 Then
                            ' Together with the real entries this always gives 20 items. For
                            ' example, 3 domains give 1 + 3 real entries plus placeholders 5 to
                            ' 20, which is 16 more; Nds or Ntlm give one real entry plus
                            ' placeholders 2 to 20.
                            For i = indexCountActive To 20
                                newServerSetting = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                newServerSetting.Index = i.ToString
                                .AuthenticationServerInfoList.Add(newServerSetting)
                            Next
                        End If

                    End With
                End With

                With .TrackMode
                    ' Only the track type is carried over from the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                '-- Public User Setting
                With .PublicUserSetting
                    ' These public user fields, including the password, are copied unchanged; only
                    ' the flags below are converted.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '-- Function Limit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print, print send and copy take three states from the source's Boolean
                        ' properties: off gives "Off", on with color printing allowed gives "All",
                        ' and on with only black and white allowed gives "BlackOnly". When the
                        ' function is on but neither print flag is set, the value already on dest
                        ' is left untouched.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scan and fax send look only at the color send flag, so an enabled
                            ' function without color send becomes "BlackOnly" whatever the print
                            ' flags say.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    '-- Total Print
                    With .TotalPrint
                        ' Limits are copied as they are; the on switches, print permissions and
                        ' color send flag are parsed from strings, with an empty one meaning
                        ' False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    '-- BW Print
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '-- Color Print
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '-- Color Send
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfo v32 to CActiveDirectoryDomainInfo v53
        ''' </summary>
        ''' <param name="source"> input CActiveDirectoryDomainInfo DataObject V32</param>
        ''' <param name="dest"> output CActiveDirectoryDomainInfo DataObject V53</param>
        ''' <returns>CActiveDirectoryDomainInfo DataObject v53</returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies one Active Directory domain entry into dest, creating it when Nothing; Index
            ' and Entry stay strings here, unlike the server list overload that turns Entry into a
            ' Boolean.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CAuthenticationServerInfo v32 to CAuthenticationServerInfo53
        ''' </summary>
        ''' <param name="source"> input CServerSetting DataObject V32 </param>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting _
                                           ) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim newAuthenticationServerInfo = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With newAuthenticationServerInfo
                ' Builds the primary server entry: it always takes Index "1" and is marked as
                ' entered, with the server name taken from the domain, NDS tree or NTLM domain of
                ' the matching type. For any other server type the new object is returned without
                ' these fields set.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag property ByRef makes VB copy its value in and write
                        ' it back to the property after the call.
                        SetEditFlag(.EditFlag)
                        Exit Select
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                        Exit Select
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                        Exit Select
                End Select
            End With
            Return newAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfo v32 to CAuthenticationServerInfo53
        ''' </summary>
        ''' <param name="source"> input CActiveDirectoryDomainInfo DataObject V32 </param>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim newAuthenticationServerInfo = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With newAuthenticationServerInfo
                ' Keeps the source Index, so these entries are numbered as the V32 domain list
                ' numbers them, and turns the string Entry into IsEntryInfo, with an empty Entry
                ' giving False.
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return newAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Check edit flag, if flag = ADDNEW => ADD
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only the Appended value is matched, and it is assigned the same member; every other
            ' flag is left as it came in.
            Select Case enmEditFlag
                Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class

End Namespace
