' Converts a V3.1 user-authentication setting into its V4.0 form. ConvertItem walks the source
' section by section, copying plain values and turning string flags into Booleans through
' Common.CCommon.ChengeBoolean. For server authentication it builds a new server list from the
' single V3.1 server setting and the Active Directory domain list, using the ConvertList
' overloads. That list is always padded with numbered blank entries to 20 entries. SetEditFlag
' adjusts the edit flag of the server entries the overloads build.
Namespace V31toV40.UserAuth
    Public Class CAuthSetting

        ''' <summary>CAuthSetting変換</summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting _
        , ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) As v4.DataObjectV40.Device.UserAuth.CAuthSetting
            ' idx is reused as the counter for every list loop below. i holds the next server
            ' index still to be filled, from 1 up to 21.
            Dim idx As Integer = 0
            Dim strAuthType As String
            Dim i As Integer
            Dim objV40AuthenticationServerInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' dest is ByRef, so a new object created here is also handed back to the caller's
            ' variable. An existing dest is filled in place.
            If dest Is Nothing Then dest = New v4.DataObjectV40.Device.UserAuth.CAuthSetting

            With dest

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' Each flag that becomes an Is... property is a string in V3.1 and goes through
                ' ChengeBoolean. Empty gives False, while text that is neither a Boolean nor a
                ' number throws and ends the whole conversion.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' Kept for the "Server" test below, which decides whether the server list gets
                    ' real entries or only blanks.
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
                        ' A new list replaces whatever dest held. Every V3.1 domain is copied here
                        ' with no limit, whatever the auth type.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx), Nothing))
                        Next
                        ' With no server entry, the numbering of the blank entries starts at 1.
                        i = 1
                        ' The server list is also rebuilt from scratch and always ends with 20
                        ' entries: the real ones added below plus blank padding.
                        .AuthenticationServerInfoList = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the V3.1 default
                                    ' domain value itself. For Nds and Ntlm it is "1", the Index
                                    ' given to the single entry built from the server setting.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Entry 1 comes from the domain in the server setting, and the
                                    ' domains of the list follow it.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2

                                    For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains (idx 0 to 18) fit after entry
                                        ' 1. For example, 25 domains add 19 entries and leave i at
                                        ' 21, so no padding follows. These entries keep the Index
                                        ' of the V3.1 domain rather than the value of i.
                                        If 19 > idx Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                                            i += 1
                                        End If
                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                            End Select
                        End If
                        ' Pads with blank entries numbered i to 20. With Active Directory and 3
                        ' domains, i is 5, so entries 5 to 20 are added: 1 + 3 + 16 = 20. A
                        ' non-server auth type, or an unknown server type, leaves i at 1 and adds
                        ' 20 blanks.
                        If 20 >= i Then
                            For idx = i To 20
                                objV40AuthenticationServerInfo = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objV40AuthenticationServerInfo.Index = idx.ToString()
                                .AuthenticationServerInfoList.Add(objV40AuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public user values are copied as they are, including the password and the track
                ' values; only the flag strings are converted.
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
                    ' TotalPrint, BwPrint and ColorPrint each copy the limit value unchanged and
                    ' convert only their on/off strings.
                    With .TotalPrint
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

            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain into the V4.0 domain list form, where Entry stays a string, unlike in
        ''' the server-entry overload. The ByRef target is created when Nothing is passed.
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal objV31ActiveDirectoryDomainInfo As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            , ByRef objV40ActiveDirectoryDomainInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If objV40ActiveDirectoryDomainInfo Is Nothing Then objV40ActiveDirectoryDomainInfo = New v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With objV40ActiveDirectoryDomainInfo
                .Index = objV31ActiveDirectoryDomainInfo.Index
                .Entry = objV31ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV40ActiveDirectoryDomainInfo

        End Function

        ''' <summary>
        ''' Builds entry 1 of the server list from the single V3.1 server setting. The server name
        ''' is taken from the domain or tree field that matches the server type.
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal objV30ServerSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objV40AuthenticationServerInfo As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objV40AuthenticationServerInfo
                ' A server type other than the three listed returns an entry with only its
                ' constructor defaults and skips the edit-flag adjustment.
                Select Case objV30ServerSetting.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so Visual Basic writes the adjusted
                        ' value back to it after SetEditFlag returns.
                        SetEditFlag(objV40AuthenticationServerInfo.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        SetEditFlag(objV40AuthenticationServerInfo.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        SetEditFlag(objV40AuthenticationServerInfo.EditFlag)
                End Select
            End With
            Return objV40AuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Turns one V3.1 domain into a server entry of type ActiveDirectory. It keeps the domain's
        ''' Index and reads its Entry string as the IsEntryInfo flag.
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objV40AuthenticationServerInfo As New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objV40AuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                ' An empty Entry string gives IsEntryInfo = False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                SetEditFlag(objV40AuthenticationServerInfo.EditFlag)
            End With
            Return objV40AuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Only Modified is changed, to Appended. Every other flag is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class

End Namespace
