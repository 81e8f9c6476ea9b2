' Converts the V34 authentication setting into the V60 layout. Common, auth, track and public-user
' settings are copied, with V34 string switches turned into Booleans through
' CCommon.ChengeBoolean. The V60 text permission levels ("All", "BlackOnly", "Off") are derived
' from the V34 Boolean switches. ConvertItem also builds the V60 authentication server list, using
' the ConvertList overloads for individual entries. That list is padded with placeholder entries
' through index 20 whatever the auth type. Server entries created by those overloads pass through
' SetEditFlag, which turns a Modified flag into Appended.
Imports CAuthSettingV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting
Imports CAuthenticationServerInfoV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports CActiveDirectoryDomainInfoV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CServerSettingV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CServerSetting
Imports CActiveDirectoryDomainInfoListV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
Imports CAuthenticationServerInfoListV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfoList
Imports CEnumDefineV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine

Imports CAuthenticationServerInfoV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo
Imports CAuthSettingV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
Imports CActiveDirectoryDomainInfoV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CServerSettingV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting

Namespace V34toV60.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert CAuthSettingV34 to CAuthSettingV60
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CAuthSettingV34, ByRef dest As CAuthSettingV60) As CAuthSettingV60
            ' dest is ByRef, so a Nothing argument is replaced by a new instance that the caller
            ' also sees. The nested With blocks below write into CommonMode, AuthMode,
            ' ServerSetting, TrackMode and PublicUserSetting of dest without creating them, so
            ' those members must already exist on dest. The same members of the source must also
            ' exist.
            If dest Is Nothing Then
                dest = New CAuthSettingV60
            End If

            With dest
                ' An unrecognised V34 flag becomes the V60 enum's zero value (see GetEditFlag).
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                'CommonMode

                With .CommonMode
                    ' LimitAction is copied as-is, while the two V34 string switches become
                    ' Booleans, with empty or Nothing giving False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthMode
                Dim strAuthType As String
                With .AuthMode
                    ' The auth type is kept in a local so the Server check further down can test
                    ' it from inside the nested ServerSetting block.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' The V34 FunctionLimit carries both string switches (EnablePrint and
                            ' so on) and Boolean ones (IsEnablePrint and so on). The string ones
                            ' feed the V60 Is* flags here, while the Boolean ones drive the text
                            ' levels below.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'add IsEnableScanToUsb for ver7.0
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            'Add None = 0, Off = 1, BlackOnly = 2, All = 3 for ver6.0
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server-side limits only ever produce "All" or "Off". For
                                ' example, a V34 IsEnableCopy of True gives "All" and False gives
                                ' "Off"; "BlackOnly" is never chosen for the server setting.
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
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoListV60
                        Dim nIndex As Integer
                        ' Every V34 Active Directory domain is copied into a fresh list through
                        ' the two-argument ConvertList. An empty source list gives an empty list,
                        ' and the source list itself must not be Nothing.
                        For nIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nIndex), Nothing))
                        Next
                        ' nReturn is the next free index of the authentication server list. A
                        ' value of 1 means no real server entry has been added yet.
                        Dim nReturn As Integer = 1

                        'add AuthenticationServerInfoList for ver6.0
                        Dim objAuthInfo As CAuthenticationServerInfoV60
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoListV60
                        ' Server entries are added only when AuthType equals "Server" and
                        ' ServerType is one of the three cases below. Any other combination leaves
                        ' nReturn at 1, so the list ends up with only placeholders.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain text itself, while Nds and Ntlm use the index "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry, built from the server setting, always
                                    ' takes index "1", so the next free index becomes 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nReturn = 2
                                    For nIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains are added, keeping the list to
                                        ' at most 20 entries. For example, with 25 domains the
                                        ' list gets 1 + 19 = 20 entries, nReturn ends at 21 and no
                                        ' placeholders follow. These entries take their Index from
                                        ' the source domain, not from their position.
                                        If nIndex < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nIndex)))
                                            nReturn += 1
                                        End If
                                    Next


                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nReturn = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nReturn = 2
                            End Select
                        End If

                        ' The list is filled with placeholders carrying only an Index from nReturn
                        ' to 20. For example, Nds leaves nReturn at 2 and adds indexes "2" to
                        ' "20". Active Directory with 3 domains adds "5" to "20". A non-server
                        ' auth type adds "1" to "20".
                        If nReturn <= 20 Then
                            For nIndex = nReturn To 20
                                objAuthInfo = New CAuthenticationServerInfoV60
                                objAuthInfo.Index = nIndex.ToString
                                .AuthenticationServerInfoList.Add(objAuthInfo)
                            Next
                        End If

                    End With
                End With

                'TrackMode
                With .TrackMode
                    ' The track type is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity and tracking fields, including the password, are copied
                    ' unchanged.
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

                    'FunctionLimit
                    With .FunctionLimit
                        ' These V60 Boolean flags come from the V34 string switches. The text
                        ' levels below come from the V34 Boolean switches instead.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        'add IsEnableScanToUsb for ver7.0
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'Add None = 0, Off = 1, BlackOnly = 2, All = 3
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' This reads the V34 ColorPrint and BwPrint Booleans, not the V60
                            ' values set later in this method, so the order of the blocks does not
                            ' affect the result. A colour permission gives "All", a
                            ' black-and-white one gives "BlackOnly". With neither, EnablePrint2 is
                            ' not assigned and keeps its existing value.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' Print-and-send follows the same rule as printing, keyed on the same
                            ' colour and black-and-white print permissions.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan is assigned in every branch. A colour send permission gives
                            ' "All", and any enabled scan without it gives "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy uses the print permissions. For example, copy enabled with
                            ' colour print off and black-and-white print on gives "BlackOnly".
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If


                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' Fax send follows the scan rule and is keyed on the colour send
                            ' permission.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    'TotalPrint
                    With .TotalPrint
                        ' The limit value is copied as-is, and the limit switch string becomes a
                        ' Boolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BwPrint
                    With .BwPrint
                        ' The V34 print and limit switches are strings here; only the V60 side
                        ' uses Booleans.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        ' Colour print is converted like black-and-white print: two string
                        ' switches become Booleans and the limit is copied.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    With .ColorSend
                        ' An empty or Nothing V34 send switch gives False.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' This returns the same object that was written into the ByRef dest.
            Return dest
        End Function

        ''' <summary>
        ''' for Active Directory Info
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfoV34, _
                                           ByRef dest As CActiveDirectoryDomainInfoV60) As CActiveDirectoryDomainInfoV60

            ' Like ConvertItem, a Nothing dest is replaced by a new instance that is also written
            ' back to the caller's variable.
            If dest Is Nothing Then
                dest = New CActiveDirectoryDomainInfoV60
            End If

            With dest
                ' Index, entry and domain are copied unchanged, keeping the V34 numbering of each
                ' domain.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ' InsertServerType to CAuthenticationServerInfoV60 for ver6.0

        ''' <summary>
        ''' Convert CServerSettingV34 to CAuthenticationServerInfoV60
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CServerSettingV34) As CAuthenticationServerInfoV60
            ' Builds the primary server entry at index "1". The server name is taken from the AD
            ' domain, the NDS tree or the NTLM domain according to ServerType. Any other
            ' ServerType returns an entry with only its constructor defaults. Each case writes
            ' into the entry's type-specific sub-object, which must already exist on a new
            ' instance.
            Dim objAuth As New CAuthenticationServerInfoV60
            With objAuth
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        With objAuth
                            ' The fresh entry's edit flag goes through SetEditFlag, so a Modified
                            ' default is stored as Appended.
                            SetEditFlag(.EditFlag)
                        End With

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        With objAuth
                            SetEditFlag(.EditFlag)
                        End With

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        With objAuth
                            SetEditFlag(.EditFlag)
                        End With

                End Select

            End With
            Return objAuth
        End Function


        ''' <summary>
        ''' Turns one V34 domain into an Active Directory server entry. The index comes from the
        ''' source, and IsEntryInfo is parsed from the Entry string, with empty text giving False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfoV34) As CAuthenticationServerInfoV60
            Dim objAuth As New CAuthenticationServerInfoV60
            With objAuth
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                With objAuth
                    SetEditFlag(.EditFlag)
                End With
            End With
            Return objAuth
        End Function

        ''' <summary>
        ''' Change ReplaceAdd to Add
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefineV60.EEditFlag)
            ' Only Modified is rewritten, to Appended, and every other flag is left as is. The
            ' argument is ByRef, so the new value is written back to the caller's EditFlag.
            Select Case enmEditFlag
                Case CEnumDefineV60.EEditFlag.Modified
                    enmEditFlag = CEnumDefineV60.EEditFlag.Appended
                Case Else
                    'NOP
            End Select
        End Sub
    End Class
End Namespace
