' Converts a V3.0 user-authentication setting into its V4.0 counterpart, filling the caller's
' destination object (created if absent) and returning it. ConvertItem copies mode, server,
' tracking and public-user values, turning string flags into Booleans through ChengeBoolean and
' edit flags through GetEditFlag from the shared CCommon helpers. For the "Server" auth type it
' calls the ConvertList overloads to build V4.0 authentication-server entries from the single V3.0
' server setting and its Active Directory domain list, then pads that list to twenty entries. When
' these builders fill an entry, they hand its edit flag to SetEditFlag, which turns NotRegistered
' into Deleted.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.Common.CCommon
Namespace V30toV40.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Source and every nested part of it that is read must be non-null. The destination's
        ''' nested objects (CommonMode, AuthMode, ServerSetting, FunctionLimit, PublicUserSetting
        ''' and the rest) must already exist, because the With blocks dereference them without
        ''' creating them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting
            ' Nineteen domain entries plus the one entry built from the server setting fill
            ' exactly the twenty server slots that the padding loop below targets.
            Const ACTIVE_DIRECTORY_MAX As Integer = 19      'Active directory server max
            Dim iCount As Integer = 0
            Dim strAuthType As String
            Dim iIndex As Integer

            ' A Nothing destination gets a new object that is also handed back through the ByRef
            ' argument. Otherwise the caller's object is overwritten in place, and any field not
            ' set below, such as DefaultServer for an unrecognized server type, keeps its earlier
            ' value.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' GetEditFlag maps by name; a V3.0 flag outside its seven cases leaves the enum's
                ' default value here.
                .EditFlag = GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean maps an empty string to False and otherwise uses CBool, so
                    ' "true" or "1" becomes True. A non-boolean, non-numeric string throws, which
                    ' stops the conversion with dest only partly filled.
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With
                        ' The V3.0 server fields are also kept as they are on the V4.0 server
                        ' setting, alongside the server list built below from the same values.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Convert CActiveDirectoryDomainInfoList Type to CActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Every V3.0 domain is copied here with no upper limit, unlike the server
                        ' list below, which takes at most nineteen. The list is a new one, so
                        ' earlier entries on dest are discarded.
                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing for the ByRef argument makes ConvertList create a
                            ' fresh V4.0 domain object for each item, with Entry kept as a string.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount), Nothing))
                        Next iCount

                        ' iIndex is the 1-based slot number of the next server entry. It stays 1
                        ' when the auth type is not "Server" or the server type is not recognized,
                        ' so all twenty slots then become blank placeholders.
                        iIndex = 1
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        Select Case strAuthType
                            Case "Server"
                                Dim strServerType As String
                                strServerType = source.AuthMode.ServerSetting.ServerType

                                ' For Active Directory the default server is the named default
                                ' domain, while Nds and Ntlm point it at slot "1". Any other
                                ' server type adds no entry and leaves DefaultServer untouched.
                                Select Case strServerType
                                    Case "ActiveDirectory"
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' The server setting becomes slot 1, with Index "1" and
                                        ' IsEntryInfo True, before any domain entries are added.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iIndex = 2


                                        'Add CActiveDirectoryDomainInfo Type to CAuthenticationServerInfoList  
                                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Domains past the nineteenth are skipped, so with 25
                                            ' domains slots 2 to 20 take the first nineteen and
                                            ' iIndex ends at 21. These entries keep the Index
                                            ' values from the V3.0 data rather than their slot
                                            ' numbers.
                                            If iCount < ACTIVE_DIRECTORY_MAX Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
                                                iIndex = iIndex + 1
                                            End If
                                        Next iCount
                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iIndex = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iIndex = 2
                                End Select
                        End Select

                        'Set Information for Authentication Server List
                        If iIndex <= 20 Then
                            ' Padding fills slots iIndex through 20 with empty entries whose Index
                            ' is the slot number, so the list always ends with twenty entries.
                            ' With three Active Directory domains, iIndex is 5 and sixteen
                            ' placeholders are added; with Nds or Ntlm, iIndex is 2 and nineteen
                            ' are added.
                            Dim objV40AuthenticationServerInfo As CAuthenticationServerInfo
                            For iCount = iIndex To 20
                                objV40AuthenticationServerInfo = New CAuthenticationServerInfo
                                objV40AuthenticationServerInfo.Index = iCount.ToString
                                .AuthenticationServerInfoList.Add(objV40AuthenticationServerInfo)
                            Next
                        End If

                    End With

                End With
                ' Tracking and public-user values are copied unchanged, except the on/off, print,
                ' send and enable flags, which go through ChengeBoolean and follow its
                ' empty-string and exception rules.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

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
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With
                    ' Each Limit string is copied as it is, independent of the converted LimitOn
                    ' flag beside it.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With


            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, Entry and ActiveDirectoryDomain unchanged into the V4.0 domain object,
        ''' creating it when the ByRef argument is Nothing. Unlike the one-argument overload, it
        ''' does not convert Entry to a Boolean or touch the edit flag.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef objV40ActiveDirectoryDomainInfo As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If objV40ActiveDirectoryDomainInfo Is Nothing Then
                objV40ActiveDirectoryDomainInfo = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With objV40ActiveDirectoryDomainInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .Entry = objV30ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV40ActiveDirectoryDomainInfo
        End Function

        ' ******************************************************************************
        ' * Function Name   : ConvertList
        ' *
        ' * Return Value    : CAuthenticationServerInfo   V4.x Class
        ' *      
        ' * Input Value     : objV30ServerSetting    DataObjectV30 CServerSetting Class
        ' *
        ' * Description     : Convert objV30ServerSetting to CAuthenticationServerInfo
        ' ******************************************************************************
        ''' <summary>
        ''' Convert Server Setting Data (Version 3.0 or earlier) to AuthenticationServerInfo (Version 4.x).
        ''' </summary>
        ''' <param name="objV30ServerSetting">the V3.0 Server Setting Data (Max Length = 1)</param>
        ''' <returns>the V4.x AuthenticationServerInfo</returns>
        Public Overloads Shared Function ConvertList(ByVal objV30ServerSetting As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
            As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            'Server Setting to Authentication Server Info
            Dim objV40AuthenticationServerInfo As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo = Nothing
            ' A new entry is made on each call. A server type other than ActiveDirectory, Nds or
            ' Ntlm returns it with its constructed defaults and skips SetEditFlag, though
            ' ConvertItem calls this only for those three types.
            objV40AuthenticationServerInfo = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objV40AuthenticationServerInfo
                Select Case objV30ServerSetting.ServerType
                    ' Each recognized type becomes slot "1", marked as an entry, with ServerName
                    ' taken from the domain, NDS tree or NTLM domain that identifies that server.
                    Case "ActiveDirectory"
                        .Index = "1"      'First of Server
                        .IsEntryInfo = True      'Entry
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef; whether it is a field or a property, Visual
                        ' Basic writes the changed value back to the entry.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"      'First of Server
                        .IsEntryInfo = True      'Entry
                        .ServerType = "Nds"
                        .ServerName = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsTree = objV30ServerSetting.NdsTree
                        .NdsInfo.NdsContext = objV30ServerSetting.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"      'First of Server
                        .IsEntryInfo = True      'Entry
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        .NtlmInfo.NtlmDomain = objV30ServerSetting.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return objV40AuthenticationServerInfo
        End Function

        ' ******************************************************************************
        ' * Function Name   : ConvertList
        ' *
        ' * Return Value    : CAuthenticationServerInfo   V4.x Class
        ' *      
        ' * Input Value     : objV30ActiveDirectoryDomainInfo    DataObjectV30 CActiveDirectoryDomainInfo Class
        ' *
        ' * Description     : Convert objV30ActiveDirectoryDomainInfo to CAuthenticationServerInfo
        ' ******************************************************************************
        ''' <summary>
        ''' Convert Active Directory Domain Info Data (Version 3.0 or earlier) to AuthenticationServerInfo (Version 4.x).
        ''' </summary>
        ''' <param name="objV30ActiveDirectoryDomainInfo">the V3.0 ActiveDirectory Domain Info Data(Max Length = 20)</param>
        ''' <returns>the V4.x AuthenticationServerInfo</returns>
        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objV40AuthenticationServerInfo As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo = Nothing

            ' Index comes from the V3.0 item, so the entry's slot label follows the source data.
            ' An empty or Nothing Entry string yields IsEntryInfo False.
            objV40AuthenticationServerInfo = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objV40AuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .IsEntryInfo = ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"         'ActiveDirectory
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objV40AuthenticationServerInfo

        End Function

        ' ******************************************************************************
        ' * Function Name   :SetEditFlag
        ' *
        ' *
        ' * Input Value     :enmEditFlag
        ' *                     
        ' * Output Value    :enmEditFlag
        ' *
        ' * Description     :Change the NO_DATA edit flag to DELETE
        ' ******************************************************************************
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag)
            ' Only NotRegistered is rewritten, to Deleted; every other flag passes through
            ' unchanged. So a newly built entry whose constructed flag is NotRegistered is stored
            ' as Deleted.
            Select Case enmEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
        End Sub
    End Class
End Namespace
