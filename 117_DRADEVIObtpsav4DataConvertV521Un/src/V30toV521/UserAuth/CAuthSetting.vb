' Converts a V30 user-authentication setting into its V521 form. ConvertItem walks the source
' section by section: common mode, auth mode with its server setting, track mode and public user.
' Along the way it turns string flags into Booleans through CCommon.ChengeBoolean and edit states
' through CCommon.GetEditFlag, and derives the three-state function fields "All", "BlackOnly" and
' "Off". For server authentication it builds a 20-slot AuthenticationServerInfoList with the
' ConvertList overloads, which pass each new entry's edit flag through SetEditFlag. The caller's
' IsMonochrome changes how the public user's print, print-send and copy fields are derived.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.Common
Namespace V30toV521.UserAuth
    Public Class CAuthSetting
        '----------------------------------------------------------------------
        'AuthSetting
        '----------------------------------------------------------------------
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, _
            ByVal IsMonochrome As Boolean _
        ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
            Dim Authtype As String
            ' Callers may pass Nothing to get a new object, or an existing dest to fill in place;
            ' either way the same instance is returned and, being ByRef, written back to the
            ' caller.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting

            With dest
                ' GetEditFlag maps the V30 edit state member by member; a value it does not match
                ' gives the V521 enum's zero value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '-------------------------------------------------------------
                'Common Mode
                '-------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With


                '-------------------------------------------------------------
                'AuthMode
                '-------------------------------------------------------------
                With .AuthMode
                    ' AuthType is stored both on dest and in the local Authtype; the local copy is
                    ' what the Server check below tests, inside the nested With on the server
                    ' setting.
                    Authtype = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '-------------------------------------------------------------
                    'Server Setting Mode
                    '-------------------------------------------------------------
                    With .ServerSetting

                        ''---------------------------------------------------------
                        'Function Limit
                        ''---------------------------------------------------------
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The *2 fields come from the V30 Boolean IsEnable* properties, not
                            ' from the string flags converted just above; at the server level they
                            ' only take "All" or "Off", never "BlackOnly".
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        ' Server identity fields are copied as plain text; the same source values
                        ' also feed the server entry that ConvertList builds below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '---------------------------------------------------------------------------------------------------
                        ' Call only ActiveDirectory object
                        '---------------------------------------------------------------------------------------------------
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Every source domain is copied, with no cap, through the two-argument
                        ' ConvertList overload, which keeps Index, Entry and domain unchanged; the
                        ' Nothing second argument makes it allocate each entry.
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                CAuthSetting.ConvertList( _
                                source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' nUserIndex is the next Index number left for padding: 1 when no server
                        ' entry is added, 2 after the single server entry, then one more per AD
                        ' domain entry added.
                        Dim nUserIndex As Integer = 1
                        Dim nIndex As Integer
                        ' The list is started empty on each call, so a reused dest never carries
                        ' old server entries over.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Server entries are added only when the auth type text is "Server" and
                        ' the server type is one of the three handled below; any other combination
                        ' leaves nUserIndex at 1, so padding alone fills the list.
                        If (Authtype = "Server") Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' For ActiveDirectory, DefaultServer holds the default domain
                                ' name, while Nds and Ntlm set it to "1", the Index that
                                ' ConvertList gives the server entry.
                                Case "ActiveDirectory"
                                    '----------------------------------
                                    '   Set server type ActiveDirectory
                                    '----------------------------------
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The single argument is the whole server setting, so this
                                    ' resolves to the CServerSetting overload, which yields the
                                    ' entry with Index "1" and the AD domain as its name.
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList( _
                                                                      source.AuthMode.ServerSetting _
                                                                      ))
                                    nUserIndex = 2
                                    ' k < 19 caps the domain entries at 19, so with the server
                                    ' entry this branch adds at most 20; later domains are skipped
                                    ' while the loop still runs over them. For example, 25 domains
                                    ' add only the first 19.
                                    For k As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If (k < 19) Then
                                            ' A single domain item as argument resolves to the
                                            ' overload that builds a CAuthenticationServerInfo,
                                            ' not the two-argument copy used for
                                            ' ActiveDirectoryDomainInfoList above.
                                            .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList( _
                                                                              source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(k) _
                                                                              ))
                                            nUserIndex += 1
                                        End If

                                    Next

                                ' Nds and Ntlm add only the one server entry built from the server
                                ' setting; the domain list is not consulted for these types.
                                Case "Nds"
                                    '-----------------------------
                                    '   Set server type Nds
                                    '-----------------------------
                                    .DefaultServer = "1"
                                    ' As in the AD case, one entry with Index "1" is built from
                                    ' the whole server setting; for Nds its ServerName is the NDS
                                    ' tree.
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList( _
                                                                      source.AuthMode.ServerSetting _
                                                                      ))
                                    nUserIndex = 2
                                Case "Ntlm"
                                    '----------------------------------
                                    '   Set server type Ntlm
                                    '----------------------------------
                                    .DefaultServer = "1"
                                    ' For Ntlm the entry's ServerName and NtlmInfo both take the
                                    ' NTLM domain.
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList( _
                                                                      source.AuthMode.ServerSetting _
                                                                      ))
                                    nUserIndex = 2

                            End Select
                        End If

                        '----------------------------------
                        ' Set empty items up to index 20
                        '----------------------------------
                        If nUserIndex <= 20 Then
                            ' Padding adds entries from nUserIndex to 20 inclusive, with Index set
                            ' to that number and all other fields left at their defaults. Nds or
                            ' Ntlm adds 19 (indexes 2-20), three AD domains add 16 (5-20), and no
                            ' server entry adds 20. With 19 or more AD domains, nUserIndex passes
                            ' 20 and nothing is added.
                            For nIndex = nUserIndex To 20
                                Dim oAuthenticationServerInfo As New CAuthenticationServerInfo
                                oAuthenticationServerInfo.Index = nIndex.ToString()
                                .AuthenticationServerInfoList.Add(oAuthenticationServerInfo)
                            Next
                        End If


                    End With

                End With

                '-------------------------------------------------------------
                'TrackMode
                '-------------------------------------------------------------
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType

                End With

                '-------------------------------------------------------------
                'PublicUserSetting
                '-------------------------------------------------------------
                With .PublicUserSetting
                    ' Public user identity and track fields, including the password, are copied as
                    ' they are, without conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '-------------------------------------------------------------
                    'FunctionLimit
                    '-------------------------------------------------------------
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' FaxSend
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            ' With fax sending enabled, colour send permission picks "All" over
                            ' "BlackOnly"; this reads the source ColorSend.IsSend Boolean, not the
                            ' dest ColorSend set further down. Scan below follows the same rule,
                            ' and both apply whatever IsMonochrome is.
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If

                        Else
                            .EnableFaxSend2 = "Off"

                        End If
                        ' Scan
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If

                        Else
                            .EnableScan2 = "Off"

                        End If

                        ' On colour devices print, print-send and copy each take "All" when colour
                        ' printing is allowed, else "BlackOnly" when black-and-white printing is
                        ' allowed. If the function is enabled but neither is allowed, the field is
                        ' not assigned and keeps the value dest already had. Example: copy
                        ' enabled, ColorPrint.IsPrint False and BwPrint.IsPrint True give
                        ' EnableCopy2 "BlackOnly".
                        If (Not IsMonochrome) Then
                            ' Print
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnablePrint2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnablePrint2 = "BlackOnly"

                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            ' PrintSend
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnablePrintSend2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            ' Copy
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnableCopy2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else

                            ' On monochrome devices copy, print and print-send ignore the colour
                            ' and black-and-white print permissions and take only "All" or "Off"
                            ' from their enable flags.
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"

                            Else
                                .EnableCopy2 = "Off"

                            End If
                            ' Print
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"

                            Else
                                .EnablePrint2 = "Off"

                            End If
                            ' PrintSend
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"

                            Else
                                .EnablePrintSend2 = "Off"

                            End If
                        End If

                    End With

                    '-------------------------------------------------------------
                    'TotalPrint
                    '-------------------------------------------------------------
                    With .TotalPrint
                        ' Limits are copied as they are; only the on/off and permission flags go
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With
                    '-------------------------------------------------------------
                    'BwPrint
                    '-------------------------------------------------------------
                    With .BwPrint
                        ' These IsPrint values are converted from the string flags, while the *2
                        ' fields above were derived from the source's own Boolean IsPrint
                        ' properties, not from these converted values.
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With
                    '-------------------------------------------------------------
                    'ColorPrint
                    '-------------------------------------------------------------
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With
                    '-------------------------------------------------------------
                    'ColorSend
                    '-------------------------------------------------------------
                    With .ColorSend
                        ' The dest ColorSend is filled last, after the fax and scan fields above
                        ' were already derived from the source value.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With

                End With

            End With
            Return dest
        End Function

        '----------------------------------------------------------------------
        'Between 20 users UserAuthInformation
        '----------------------------------------------------------------------
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies a domain entry field for field into dest, allocating one when dest is
            ' Nothing; Index and Entry stay in their source text form.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        '----------------------------------------------------------------------
        '   Change items ServerSetting To AuthenticationServerInfo
        '----------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting _
                                         ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds a server entry from the server-level setting. Each handled type sets Index
            ' "1" and marks the entry as in use, and ServerName takes the AD domain, NDS tree or
            ' NTLM domain by type. A ServerType outside the three cases returns the object as its
            ' constructor left it.
            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objAuthenticationServerInfo
                ' ConvertItem calls this only after the same ServerType text matched one of these
                ' three cases, so on that path an entry is always filled.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        '----------------------------------
                        '   Set Value Type ActiveDirectory
                        '----------------------------------
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property, so VB passes a temporary ByRef and writes it
                        ' back after SetEditFlag returns.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        '-------------------------
                        '   Set Value Type Nds
                        '-------------------------
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        '-------------------------
                        '   Set Value Type Ntlm
                        '-------------------------
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With
            Return objAuthenticationServerInfo
        End Function
        '--------------------------------------------------------------------------------------------
        '   Change items ActiveDirectory to  AuthenticationServerInfo
        '--------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                              ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds one AD server entry per domain item; ServerType is always ActiveDirectory,
            ' and the domain name fills both ServerName and the AD info.
            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                ' Index comes from the source entry, so AD server entries keep the source
                ' numbering rather than their position in the list. IsEntryInfo comes from Entry
                ' through ChengeBoolean, so empty text reads as False.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Moves an entry flagged Registered to Modified and leaves every other value unchanged;
        ''' each ConvertList overload that builds a CAuthenticationServerInfo calls it on the new
        ''' entry's EditFlag.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
