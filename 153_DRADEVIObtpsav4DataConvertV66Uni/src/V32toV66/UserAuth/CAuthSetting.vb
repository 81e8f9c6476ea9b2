' Converts V32 user-authentication settings into V66 form. ConvertItem walks the source section by
' section (common mode, auth mode with server settings, track mode and public-user limits). It
' turns V32 text flags into Booleans through CCommon.ChengeBoolean and derives the V66 'All',
' 'BlackOnly' and 'Off' permission strings from the source's Boolean flags. The ConvertList
' overloads build the domain and server list entries that ConvertItem needs, and SetEditFlag
' adjusts the edit state of the server entries they create. ConvertItem always leaves the
' authentication server list with twenty entries.
Imports v66Data = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports v32Data = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports v66Common = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V32toV66.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and creates dest when it is Nothing, so the result is both
        ''' returned and left in the ByRef argument. The nested V66 sections (CommonMode, AuthMode,
        ''' TrackMode, PublicUserSetting and their children) are written into directly, so they must
        ''' already exist on the V66 object.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v32Data.CAuthSetting, _
                                                     ByRef dest As v66Data.CAuthSetting) _
                                                     As v66Data.CAuthSetting

            If dest Is Nothing Then dest = New v66Data.CAuthSetting

            With dest
                ' The edit state goes through GetEditFlag, which maps each named V32 state to its
                ' V66 twin.
                .EditFlag = V32toV66.Common.CCommon.GetEditFlag(source.EditFlag)
                '1. CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V32 keeps these switches as text, and ChengeBoolean turns empty text into
                    ' False.
                    .IsNoAuthPrintOn = V32toV66.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = V32toV66.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' 2.AuthMode
                With .AuthMode
                    ' The auth type is kept in a local because later, inside the ServerSetting
                    ' block, it decides whether any server slot is filled from the source.
                    Dim strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    ' 2.1 ServerSetting
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit
                            ' The Is* Booleans come from the V32 text fields, while the *2 strings
                            ' below come from the V32 Boolean Is* properties, so each V66 pair is
                            ' derived from two different V32 properties.
                            .IsEnablePrint = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = V32toV66.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Scan-to-USB is already Boolean in V32 and is copied as it is.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' Server-level limits have no colour split, so each *2 string here is
                            ' only 'All' or 'Off'.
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

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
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
                        ' Server type and domain names are copied as text. The server type is
                        ' compared below against 'ActiveDirectory', 'Nds' and 'Ntlm', and any
                        ' other value fills no real slot.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, so converting into an existing
                        ' dest does not keep its old domain entries.
                        .ActiveDirectoryDomainInfoList = New v66Data.Parameter.CActiveDirectoryDomainInfoList
                        'ActiveDirectoryDomainInfoList
                        Dim i As Integer
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' ConvertList with a Nothing target allocates a new entry, so each
                            ' domain becomes a separate V66 object in source order.
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next
                        'AuthenticationServerInfoList
                        Dim k As Integer = 1
                        ' k is the next free slot number. It starts at 1, so when no slot is
                        ' filled (auth type not 'Server', or an unrecognised server type), the
                        ' padding below produces 20 placeholders numbered '1' to '20'.
                        .AuthenticationServerInfoList = New v66Data.Parameter.CAuthenticationServerInfoList

                        ' Only the 'Server' auth type fills real slots, and for each recognised
                        ' server type slot 1 is built from the server setting itself.
                        If strAuthType = "Server" Then
                            Dim serverType As String = source.AuthMode.ServerSetting.ServerType
                            If serverType = "ActiveDirectory" Then
                                ' For ActiveDirectory the default server is the default domain
                                ' name, whereas Nds and Ntlm point it at slot '1'.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                ' k becomes 2 because slot 1 is now taken, and each domain added
                                ' below moves it on by one.
                                k = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries follow slot 1, which keeps the
                                    ' list at 20. Example: with 25 domains the first 19 are added,
                                    ' k ends at 21 and no padding follows. With 3 domains k ends
                                    ' at 5, and placeholders 5 to 20 complete the list.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        k += 1
                                    End If
                                Next
                            ElseIf serverType = "Nds" Then
                                ' The Nds slot from ConvertList sets only IsEntryInfo and the edit
                                ' flag, so its Index and server name stay as the V66 constructor
                                ' leaves them.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                k = 2
                            ElseIf serverType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                k = 2
                            End If
                        End If

                        ' Pads with empty entries numbered k to 20; with k over 20 nothing
                        ' is added. Example: Nds leaves k = 2, so placeholders "2" to "20" follow
                        ' slot 1, giving 20 entries.
                        If k <= 20 Then
                            For i = k To 20
                                Dim authentication As New v66Data.Parameter.CAuthenticationServerInfo
                                ' Placeholders carry only their slot number as text, and every
                                ' other field keeps its V66 default.
                                authentication.Index = i.ToString
                                .AuthenticationServerInfoList.Add(authentication)
                            Next
                        End If
                    End With
                End With
                ' 2.2 Trackmode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                '3. PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity, password and track fields are copied without
                    ' conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' 3.1 FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print, print-send and copy use 'All' when colour printing is allowed and
                        ' 'BlackOnly' when only black-and-white printing is. If neither IsPrint
                        ' flag is set, the *2 string is left as it was rather than set to 'Off'.
                        ' These checks read the V32 source's Boolean properties, not the values
                        ' converted just above.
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

                        ' Scan and fax have no black-and-white flag to check, so colour send gives
                        ' 'All' and anything else gives 'BlackOnly'.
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
                    ' 3.2 TotalPrint
                    With .TotalPrint
                        ' Limits are copied as they are, and only the on/off switches are
                        ' converted from text.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' 3.3 BwPrint
                    With .BwPrint
                        .IsLimitOn = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' 3.4 ColorPrint
                    With .ColorPrint
                        .IsLimitOn = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '3.5 ColorSend
                    With .ColorSend
                        ' The converted send flag is written only to dest, and the scan and fax
                        ' strings above were already decided from the source's own IsSend.
                        .IsSend = V32toV66.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies one Active Directory domain entry field for field into the V66 domain-list type
        ''' and allocates dest when it is Nothing. Entry stays text here, unlike the overload that
        ''' builds a server slot, which converts it to a Boolean.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v32Data.Parameter.CActiveDirectoryDomainInfo, _
                                                    ByRef dest As v66Data.Parameter.CActiveDirectoryDomainInfo) _
                                                    As v66Data.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then dest = New v66Data.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds slot 1 of the authentication server list from the server setting itself.
        ''' ActiveDirectory and Ntlm set Index '1', mark the slot as entered and use the domain as
        ''' server name. Nds only clears IsEntryInfo, and any other server type returns a new object
        ''' with no field set.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v32Data.Parameter.CServerSetting) _
                                                 As v66Data.Parameter.CAuthenticationServerInfo
            Dim objTmp As New v66Data.Parameter.CAuthenticationServerInfo
            Dim strServerType As String = source.ServerType
            With objTmp
                If strServerType = "ActiveDirectory" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)
                ElseIf strServerType = "Nds" Then
                    .IsEntryInfo = False
                    SetEditFlag(.EditFlag)
                ElseIf strServerType = "Ntlm" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
                End If

            End With
            Return objTmp
        End Function
        ''' <summary>
        ''' Builds one ActiveDirectory slot from a domain entry and keeps the entry's own Index.
        ''' Entry goes through ChengeBoolean, so empty text reads as False.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v32Data.Parameter.CActiveDirectoryDomainInfo) _
                                                 As v66Data.Parameter.CAuthenticationServerInfo
            Dim objTmp As New v66Data.Parameter.CAuthenticationServerInfo
            With objTmp
                .Index = source.Index
                .IsEntryInfo = V32toV66.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objTmp
        End Function
        ''' <summary>
        ''' Changes a Deleted edit state to Modified and leaves every other state as it is. Callers
        ''' pass the EditFlag property ByRef, which works because VB copies the property value in
        ''' and writes it back after the call.
        ''' </summary>
        Private Overloads Shared Sub SetEditFlag(ByRef enmEditFlag As v66Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v66Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = v66Common.CEnumDefine.EEditFlag.Modified
                Case Else

            End Select
        End Sub
    End Class
End Namespace
