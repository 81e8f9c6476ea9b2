' Converts V4.0 authentication settings into V5.3 ones. ConvertItem fills the destination's
' existing common mode, auth mode, server settings, track mode and public-user sub-objects,
' turning V4.0 string flags into Booleans. From V4.0 Boolean flags it derives new "All",
' "BlackOnly" or "Off" function limits. The server settings copy the Active Directory domain list
' and then build an authentication-server list of up to 20 entries using the ConvertList
' overloads. SetEditFlag turns Appended into Modified on each generated server entry.
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV53.Common

Namespace V40toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' When dest is Nothing a new settings object is created and, through ByRef, handed back to
        ''' the caller. The source and its nested parts, and the nested parts of dest, must all
        ''' exist, since they are dereferenced without checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0
            Dim strAuthType As String
            Dim intServerCount As Integer

            Dim infoAuth As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim info As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim setting As DataObjectV53.Device.UserAuth.CAuthSetting
            Dim commonMode As DataObjectV53.Device.UserAuth.Parameter.CCommonMode
            Dim authMode As DataObjectV53.Device.UserAuth.Parameter.CAuthMode
            Dim serverSetting As DataObjectV53.Device.UserAuth.Parameter.CServerSetting
            Dim limit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit
            Dim strServerType As String
            Dim trackMode As DataObjectV53.Device.UserAuth.Parameter.CTrackMode
            Dim publicUserSetting As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim publicLimit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit
            Dim totalPrint As DataObjectV53.Device.UserAuth.Parameter.CTotalPrint
            Dim bwPrint As DataObjectV53.Device.UserAuth.Parameter.CBwPrint
            Dim colorPrint As DataObjectV53.Device.UserAuth.Parameter.CColorPrint
            Dim colorSend As DataObjectV53.Device.UserAuth.Parameter.CUserColorSend


            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            ' The locals below are only aliases into dest, so setting them to Nothing later clears
            ' the alias and leaves the converted data in dest.
            setting = dest
            setting.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            commonMode = setting.CommonMode
            commonMode.LimitAction = source.CommonMode.LimitAction
            commonMode.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
            commonMode.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            commonMode = Nothing

            authMode = setting.AuthMode
            ' The auth type is kept in a local so the server branch below can test it after
            ' authMode has been filled.
            strAuthType = source.AuthMode.AuthType
            authMode.AuthType = source.AuthMode.AuthType
            authMode.IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
            authMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser
            authMode.IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
            authMode.IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
            serverSetting = authMode.ServerSetting
            limit = serverSetting.FunctionLimit
            ' These V4.0 flags are strings and go through ChengeBoolean; the two after the block
            ' are already Boolean and are copied as they are.
            limit.IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
            limit.IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
            limit.IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
            limit.IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
            limit.IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
            limit.IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
            limit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
            limit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
            ' The "2" limits come from the V4.0 Boolean Is* flags, not from the string flags
            ' above. True gives "All" and False gives "Off"; the server setting never yields
            ' "BlackOnly".
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                limit.EnableCopy2 = "All"
            Else
                limit.EnableCopy2 = "Off"
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                limit.EnableScan2 = "All"
            Else
                limit.EnableScan2 = "Off"
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                limit.EnablePrintSend2 = "All"
            Else
                limit.EnablePrintSend2 = "Off"
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                limit.EnableFaxSend2 = "All"
            Else
                limit.EnableFaxSend2 = "Off"
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                limit.EnablePrint2 = "All"
            Else
                limit.EnablePrint2 = "Off"
            End If
            limit = Nothing

            serverSetting.ServerType = source.AuthMode.ServerSetting.ServerType
            serverSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            serverSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            serverSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree
            serverSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext
            serverSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            serverSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' Any domain list already on dest is discarded and replaced by a new one.
            serverSetting.ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

            ' info is reset before each call so ConvertList creates a new object per domain;
            ' otherwise one object would be added repeatedly and overwritten each time.
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count() - 1 Step +1
                info = Nothing
                serverSetting.ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), info))
            Next

            ' Holds the next free server index; 1 means no server entry has been added yet.
            intServerCount = 1

            serverSetting.AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
            ' Only the "Server" auth type adds real server entries; any other value leaves the
            ' list to be filled entirely with blanks.
            If strAuthType = "Server" Then
                strServerType = source.AuthMode.ServerSetting.ServerType
                If strServerType = "ActiveDirectory" Then

                    ' For Active Directory the default server is the configured default domain;
                    ' the first entry built from the server setting gets index "1".
                    serverSetting.DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    serverSetting.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                    intServerCount = 2

                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count() - 1 Step +1
                        ' At most 19 domain entries are added, so together with entry 1 the list
                        ' holds no more than 20. With 25 domains, 19 are added and the counter
                        ' reaches 21, so no blanks follow.
                        If i < 19 Then
                            serverSetting.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                            intServerCount = intServerCount + 1
                        End If
                    Next
                ElseIf strServerType = "Nds" Then
                    ' Nds and Ntlm each produce one entry, given index "1" by ConvertList, and it
                    ' becomes the default server.
                    serverSetting.DefaultServer = "1"
                    serverSetting.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                    intServerCount = 2
                ElseIf strServerType = "Ntlm" Then
                    serverSetting.DefaultServer = "1"
                    serverSetting.AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                    ' With one real entry the counter is 2, so blanks 2 to 20 complete the list.
                    intServerCount = 2
                End If
            Else
            End If

            ' Blank entries fill from intServerCount through 20 inclusive, and only when the
            ' counter is at most 20. For example, ActiveDirectory with 3 domains gives entry 1, the
            ' 3 domain entries and a counter of 5, so blanks 5 to 20 are added, 20 entries in all.
            ' For a non-Server auth type the counter stays 1, so the list is 20 blanks indexed 1
            ' to 20.
            If intServerCount <= 20 Then
                For i = intServerCount To 20
                    infoAuth = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    ' A blank entry carries only its index, stored as text, for example "7".
                    infoAuth.Index = i.ToString()
                    serverSetting.AuthenticationServerInfoList.Add(infoAuth)
                Next
            End If
            serverSetting = Nothing

            authMode = Nothing

            ' Only the track type is carried over for the track mode.
            trackMode = setting.TrackMode
            trackMode.TrackType = source.TrackMode.TrackType
            trackMode = Nothing

            ' Public-user identity fields, the password included, are copied without conversion.
            publicUserSetting = setting.PublicUserSetting
            publicUserSetting.AuthNo = source.PublicUserSetting.AuthNo
            publicUserSetting.UserType = source.PublicUserSetting.UserType
            publicUserSetting.Address = source.PublicUserSetting.Address
            publicUserSetting.UserName = source.PublicUserSetting.UserName
            publicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword
            publicUserSetting.Password = source.PublicUserSetting.Password
            publicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType
            publicUserSetting.TrackID = source.PublicUserSetting.TrackID
            publicUserSetting.TrackName = source.PublicUserSetting.TrackName
            publicUserSetting.IconID = source.PublicUserSetting.IconID
            publicLimit = publicUserSetting.FunctionLimit
            publicLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
            publicLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
            publicLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
            publicLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
            publicLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
            publicLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
            publicLimit.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
            publicLimit.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

            ' Effective print limit: disabled gives "Off"; enabled with colour printing gives
            ' "All"; enabled with only black-and-white printing gives "BlackOnly". When enabled
            ' with neither, the field is not set and keeps whatever dest already held.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                If source.PublicUserSetting.ColorPrint.IsPrint Then
                    publicLimit.EnablePrint2 = "All"
                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                    publicLimit.EnablePrint2 = "BlackOnly"
                End If
            Else
                publicLimit.EnablePrint2 = "Off"
            End If
            ' Print-send follows the same rule as print, using the same colour and black-and-white
            ' print flags.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                If source.PublicUserSetting.ColorPrint.IsPrint Then
                    publicLimit.EnablePrintSend2 = "All"
                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                    publicLimit.EnablePrintSend2 = "BlackOnly"
                End If
            Else
                publicLimit.EnablePrintSend2 = "Off"
            End If
            ' Scan depends on colour sending rather than printing. When enabled it is "All" with
            ' colour sending and "BlackOnly" otherwise, so every case assigns a value.
            If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                If source.PublicUserSetting.ColorSend.IsSend Then
                    publicLimit.EnableScan2 = "All"
                Else
                    publicLimit.EnableScan2 = "BlackOnly"
                End If
            Else
                publicLimit.EnableScan2 = "Off"
            End If
            ' Copy follows the print rule, including leaving the field unchanged when neither
            ' print flag is set.
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                If source.PublicUserSetting.ColorPrint.IsPrint Then
                    publicLimit.EnableCopy2 = "All"
                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                    publicLimit.EnableCopy2 = "BlackOnly"
                End If
            Else
                publicLimit.EnableCopy2 = "Off"
            End If
            ' Fax send follows the scan rule, based on colour sending.
            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                If source.PublicUserSetting.ColorSend.IsSend Then
                    publicLimit.EnableFaxSend2 = "All"
                Else
                    publicLimit.EnableFaxSend2 = "BlackOnly"
                End If
            Else
                publicLimit.EnableFaxSend2 = "Off"
            End If
            publicLimit = Nothing

            ' The numeric limit is copied as it is; only its on/off flag changes from string to
            ' Boolean.
            totalPrint = publicUserSetting.TotalPrint
            totalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
            totalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
            totalPrint = Nothing

            bwPrint = publicUserSetting.BwPrint
            bwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
            ' The V5.3 IsPrint comes from the V4.0 string flag, while the limits above read the
            ' V4.0 Boolean IsPrint; the two source fields are separate.
            bwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
            bwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
            bwPrint = Nothing

            colorPrint = publicUserSetting.ColorPrint
            colorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
            colorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
            colorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
            colorPrint = Nothing

            colorSend = publicUserSetting.ColorSend
            colorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            colorSend = Nothing

            publicUserSetting = Nothing

            setting = Nothing

            ' Returns the object the caller's ByRef dest now points to.
            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain entry into dest, creating it when dest is Nothing. Index and Entry
        ''' keep their V4.0 string values, unlike the server-list overload below, which turns Entry
        ''' into a Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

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
        ''' Builds entry 1 of the server list for the configured server type. For a type other than
        ''' ActiveDirectory, Nds or Ntlm it returns a new entry with no fields set. ConvertItem
        ''' calls it only inside those three branches.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim asiInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With asiInfo
                If source.ServerType = "ActiveDirectory" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Applied to the EditFlag of a freshly created entry; it changes the flag only
                    ' when it is Appended.
                    SetEditFlag(.EditFlag)
                ElseIf source.ServerType = "Nds" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)
                ElseIf source.ServerType = "Ntlm" Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
                End If

            End With

            Return asiInfo

        End Function

        ''' <summary>
        ''' Turns one V4.0 domain entry into an Active Directory server entry. Its index is taken
        ''' from the source rather than from its list position, and its Entry string becomes
        ''' IsEntryInfo through ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim asiInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With asiInfo

                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return asiInfo

        End Function

        ''' <summary>
        ''' Change EditFlag
        ''' </summary>
        ''' <param name="enmEditFlag">[IN]EditFlag</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            ' Only Appended is rewritten, to Modified; every other flag passes through unchanged.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else
            End Select
        End Sub

    End Class

End Namespace
