' Converts a V40 user-authentication setting into the V41 form. ConvertItem copies the common,
' authentication, track and public-user settings, parsing V40 string flags through ChengeBoolean.
' It also builds two lists: the domain list, and a server list that it pads with numbered
' placeholders up to index 20. The ConvertList overloads each build one list entry. SetEditFlag
' turns a Deleted edit flag on a new server entry into Appended.
Namespace V40toV41.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' When dest is Nothing, a new object is created and written back through ByRef, and that
        ''' same object is returned. Source and all of its nested objects are read without Nothing
        ''' checks. Dest's nested objects (CommonMode, AuthMode, ServerSetting, PublicUserSetting
        ''' and so on) are written but never created here, so they must already exist.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting
            End If

            ' Holds the 1-based number of the next free server slot. Real entries move it forward,
            ' and padding then fills from this number up to 20.
            Dim notExistFlg As Integer

            With dest

                ' The edit flag goes through GetEditFlag. A V40 value outside its seven known
                ' members becomes the V41 enum's zero value.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.GetEditFlag(source.EditFlag)
                'Set Common mode
                .CommonMode.LimitAction = source.CommonMode.LimitAction
                ' V40 keeps these flags as strings. An empty string becomes False, and text that
                ' CBool cannot read throws, which stops the whole conversion.
                .CommonMode.IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .CommonMode.IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                'Set Authentication Mode
                Dim auth_type As String = source.AuthMode.AuthType
                .AuthMode.AuthType = source.AuthMode.AuthType
                .AuthMode.IsListOn = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .AuthMode.IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .AuthMode.IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .AuthMode.ServerSetting
                    With .FunctionLimit

                        .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' These two limits are copied directly rather than parsed through
                        ' ChengeBoolean, unlike the six limits above.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput


                    End With
                    ' The server fields are copied as they are, whatever the authentication type.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is rebuilt from scratch, replacing anything dest held. Each
                    ' V40 record is copied by the two-argument overload, with Nothing so a fresh
                    ' object is made. An empty source list gives an empty list.
                    .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next
                    ' A value of 1 means no real server entry exists yet. If it stays 1, padding
                    ' creates placeholders "1" to "20".
                    notExistFlg = 1


                    ' The server list is also rebuilt. Real entries are added only when AuthType
                    ' equals "Server"; for any other type it ends up holding 20 placeholders.
                    .AuthenticationServerInfoList = New DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    Dim objAuthenticationServerInfo As DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    If auth_type = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            ' ActiveDirectory builds entry "1" from ServerSetting and sets
                            ' DefaultServer to the default domain. It then adds each domain
                            ' record, and every added record moves the flag up by one.
                            Case "ActiveDirectory"
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                notExistFlg = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Caps the domain entries at 19, so with entry "1" the list
                                    ' never passes 20. For example, 25 domains add only records 0
                                    ' to 18, the flag reaches 21, and no padding is added.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        notExistFlg = notExistFlg + 1
                                    End If
                                Next
                            Case "Nds"
                                ' Nds and Ntlm each add a single entry "1" and point DefaultServer
                                ' to it. An unknown ServerType adds nothing and leaves
                                ' DefaultServer unchanged, so all 20 slots become placeholders.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                notExistFlg = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                notExistFlg = 2
                        End Select

                    End If

                    ' Pads only while notExistFlg is 20 or below, adding empty entries numbered
                    ' notExistFlg through 20. For example, Nds gives flag 2 and adds 19
                    ' placeholders, "2" to "20". ActiveDirectory with 3 domains gives flag 5 and
                    ' adds 16 placeholders, 20 entries in total.
                    If notExistFlg <= 20 Then
                        For i = notExistFlg To 20
                            objAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' A placeholder gets only its Index, which is its position; every
                            ' other field keeps the constructor value. The numbering continues
                            ' from the count of real entries, whatever Index values the domain
                            ' records carried.
                            objAuthenticationServerInfo.Index = i.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If

                End With

                'Set Track Mode
                .TrackMode.TrackType = source.TrackMode.TrackType
                'Set Public User Setting
                .PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo
                ' The public-user identity fields are copied verbatim. Password and
                ' OverWritePassword pass through unchanged.
                .PublicUserSetting.UserType = source.PublicUserSetting.UserType
                .PublicUserSetting.Address = source.PublicUserSetting.Address
                .PublicUserSetting.UserName = source.PublicUserSetting.UserName
                .PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword
                .PublicUserSetting.Password = source.PublicUserSetting.Password
                .PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType
                .PublicUserSetting.TrackID = source.PublicUserSetting.TrackID
                .PublicUserSetting.TrackName = source.PublicUserSetting.TrackName
                .PublicUserSetting.IconID = source.PublicUserSetting.IconID
                With .PublicUserSetting.FunctionLimit

                    ' Converted the same way as the server function limits: the six string flags
                    ' are parsed, and the last two are copied directly.
                    .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput


                End With


                With .PublicUserSetting.TotalPrint
                    ' Limit is copied as it is, while LimitOn is a string flag parsed to a
                    ' Boolean. The black-and-white and color blocks below follow the same pattern.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                End With

                With .PublicUserSetting.BwPrint
                    .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .PublicUserSetting.ColorPrint
                    .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .PublicUserSetting.ColorSend
                    ' Only the Send flag is converted for color sending.
                    .IsSend = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With

            ' The returned object is the same instance as dest, so a caller that passed its own
            ' dest sees the changes in place.
            Return dest
        End Function

        ''' <summary>
        ''' Copies a domain record into dest, or into a new object when dest is Nothing. Entry is
        ''' copied unparsed here, whereas the single-argument overload parses it to a Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                        ) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds server entry "1" from the single server setting for the ActiveDirectory, Nds and
        ''' Ntlm types. Any other ServerType returns an entry with only its constructor values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objNewAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objNewAuthenticationServerInfo
                Dim serverType As String = source.ServerType
                Select Case serverType

                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        With objNewAuthenticationServerInfo
                            ' The edit flag is read into a local, adjusted by SetEditFlag, and
                            ' written back. Since the object is new, the result depends only on
                            ' the V41 default: Deleted would become Appended, and anything else
                            ' stays as it is.
                            Dim editFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                            SetEditFlag(editFlag)
                            .EditFlag = editFlag

                        End With
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        With objNewAuthenticationServerInfo
                            Dim editFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                            SetEditFlag(editFlag)
                            .EditFlag = editFlag

                        End With
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        With objNewAuthenticationServerInfo
                            Dim editFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                            SetEditFlag(editFlag)
                            .EditFlag = editFlag

                        End With

                End Select
            End With

            Return objNewAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Turns one V40 domain record into a V41 server entry. Entry goes through ChengeBoolean,
        ''' so an empty Entry reads as False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo
                ' Index is kept from the V40 record, so domain entries carry V40's numbering
                ' rather than their position in the list.
                .Index = source.Index
                .IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.ChengeBoolean(source.Entry)
                ' Only ActiveDirectory domain records reach this overload, so ServerType is fixed
                ' and ServerName is set to the domain.
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                With objAuthenticationServerInfo
                    Dim editFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                    SetEditFlag(editFlag)
                    .EditFlag = editFlag

                End With

            End With

            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Changes only Deleted, which becomes Appended, and leaves every other flag as it is. For
        ''' example, a new entry whose default flag is Deleted ends up Appended.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended

            End Select
        End Sub
    End Class

End Namespace
