' Converts a V34 user-authentication setting into its V53 form. ConvertItem fills the V53 setting
' section by section and turns string flags into booleans through CCommon.ChengeBoolean. It also
' derives the new All/BlackOnly/Off function-limit strings and builds a list of 20 authentication
' server slots with the ConvertList overloads. The overloads are chosen by argument count and
' type: two arguments copy an Active Directory domain entry. One argument turns either a server
' setting or a domain entry into a server-info entry, which SetEditFlag then marks.
Namespace V34toV53.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' The ByRef dest lets a caller reuse an object; when it is Nothing a new one is made, and the
    ''' filled object is both left in dest and returned. The With blocks below write into dest's
    ''' sub-objects without creating them, so dest must already hold CommonMode, AuthMode,
    ''' TrackMode, PublicUserSetting and their nested parts. Source must likewise have every section
    ''' read here.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) _
    As DataObjectV53.Device.UserAuth.CAuthSetting
        Dim i As Integer

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If
        With dest
            ' The edit flag goes through CCommon.GetEditFlag, so a V34 value it does not list
            ' becomes zero.
            .EditFlag = V34toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            ' Common-mode and auth-mode string flags go through ChengeBoolean, so an empty source
            ' string becomes False; the other values are copied as they are.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = V34toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = V34toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            ' Authtypes holds the source authentication type; only the value "Server" later lets
            ' the server setting fill the server list.
            Dim Authtypes As String
            With .AuthMode
                Authtypes = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    ' The Is* booleans come from the V34 string flags. Each *2 string instead
                    ' comes from the separate V34 boolean IsEnable* property: True gives "All" and
                    ' False gives "Off", never "BlackOnly" for the server setting. Box has no *2
                    ' counterpart.
                    With .FunctionLimit
                        .IsEnablePrint = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = V34toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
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

                    ' A new list replaces whatever dest held, so earlier entries are not merged;
                    ' each domain entry is copied into a fresh object because the two-argument
                    ' ConvertList gets Nothing.
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next

                    ' count is the next free slot number in the 20-slot server list; it starts at
                    ' 1 because the server setting itself, when used, takes slot 1.
                    Dim count As Integer = 1
                    .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only the server types ActiveDirectory, Nds and Ntlm add entries. Any other
                    ' type, or an AuthType other than Server, adds none and leaves DefaultServer
                    ' unchanged, so count stays 1.
                    If Authtypes = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Active Directory uses the configured default domain as the
                                ' default server, then adds the main domain as slot 1, followed by
                                ' the extra domain entries.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                        source.AuthMode.ServerSetting _
                                        ) _
                                    )
                                count += 1

                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 extra domains are taken so that, with slot 1, no
                                    ' more than 20 entries exist; with 25 source domains only the
                                    ' first 19 are added and count ends at 21. These entries keep
                                    ' their own source Index rather than count.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add( _
                                            ConvertList( _
                                                source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i) _
                                                ) _
                                            )
                                        count += 1
                                    End If
                                Next
                            Case "Nds"
                                ' Nds and Ntlm have a single server, so the default is slot "1",
                                ' the entry built from the server setting.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                        source.AuthMode.ServerSetting _
                                        ) _
                                    )
                                count += 1
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add( _
                                    ConvertList( _
                                        source.AuthMode.ServerSetting _
                                        ) _
                                    )
                                count += 1
                        End Select
                    End If

                    ' The rest of the list is padded with empty entries numbered count to 20,
                    ' giving 20 entries in total. For example, Active Directory with 3 domains
                    ' leaves count at 5, so 16 blank entries numbered 5 to 20 follow the 4 real
                    ' ones. With no server entries, all 20 entries are blank, numbered 1 to 20.
                    If count <= 20 Then
                        For i = count To 20
                            Dim obj As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

                            obj.Index = i.ToString()
                            .AuthenticationServerInfoList.Add( _
                                obj _
                                )
                        Next
                    End If
                End With
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public-user fields are copied as they are; only the string flags below are
            ' converted.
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
                    .IsEnablePrint = V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = V34toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' For print, print-send and copy, an enabled function becomes "All" when the
                    ' V34 color-print flag IsPrint is set, else "BlackOnly" when the
                    ' black-and-white flag is set. If neither is set, the *2 field is not written
                    ' and keeps whatever dest already held. These checks read the V34 boolean
                    ' IsPrint properties, not the dest values set further down.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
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

                    ' Scan and fax send depend on the color-send flag instead and fall back to
                    ' "BlackOnly" without a second check, so an enabled function gets either "All"
                    ' or "BlackOnly".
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

                ' The print counters copy their limits unchanged and turn the V34 LimitOn, Print
                ' and Send strings into booleans.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = V34toV53.Common.CCommon.ChengeBoolean( _
                        source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = V34toV53.Common.CCommon.ChengeBoolean( _
                        source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = V34toV53.Common.CCommon.ChengeBoolean( _
                        source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = V34toV53.Common.CCommon.ChengeBoolean( _
                        source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = V34toV53.Common.CCommon.ChengeBoolean( _
                        source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = V34toV53.Common.CCommon.ChengeBoolean( _
                        source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies one Active Directory domain entry field for field, keeping Entry as a string. Like
    ''' ConvertItem, it fills the ByRef dest or, when that is Nothing, a new object, which it then
    ''' returns.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds the slot 1 server entry from the main server setting: Index "1", marked as an entry,
    ''' with the server name taken from the domain, NDS tree or NTLM domain matching ServerType. An
    ''' unlisted ServerType returns a new entry with nothing set; ConvertItem calls this only for
    ''' the three listed types. The type-specific info objects must already exist on a new
    ''' CAuthenticationServerInfo.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) _
        As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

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
    ''' Turns an extra Active Directory domain entry into a server entry that keeps the source Index
    ''' and converts the Entry string to IsEntryInfo, so an empty Entry gives False.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
            .Index = source.Index
            .IsEntryInfo = V34toV53.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Changes only Registered to Modified; every other flag, including Appended or Deleted, passes
    ''' through unchanged. It acts on the flag the new entry already carries.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub
End Class
End Namespace
