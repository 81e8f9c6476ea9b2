' Converts a V322 user-authentication setting into its V53 form. ConvertItem walks the common
' mode, the auth mode with its server settings, the track mode and the public-user settings,
' copying values directly or turning text flags into Booleans through CCommon.ChengeBoolean. Each
' function limit also gets a text value ("All", "BlackOnly" or "Off") derived from the source's
' Boolean properties. For server authentication, the ConvertList overloads build a server list:
' the primary server sits at Index "1", then extra Active Directory domains follow, then blank
' padding entries up to index 20. SetEditFlag turns a Registered flag on each built server entry
' into Appended.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V322toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V322toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Requires source and all of its nested objects, and dest's nested objects, to be
        ''' non-null, since they are dereferenced without checks. The same dest object is filled in
        ''' place and returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' One loop variable serves all three loops below. Its Nothing initialiser is simply 0.
            Dim intIndex As Integer = Nothing
            ' Holds the source auth type for the test that decides whether server entries are
            ' built.
            Dim strAuthType As String = Nothing

            ' dest is ByRef, so an object created here also replaces the caller's Nothing
            ' variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            ' The edit flag goes through CCommon.GetEditFlag, so an unlisted V322 flag ends up as
            ' the V53 enum's zero value.
            With dest

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                With .CommonMode

                    ' LimitAction is copied unchanged. The text flags beside it become Booleans,
                    ' where an empty string reads as False and unreadable text throws.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                With .AuthMode

                    strAuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    ' ListOn, PublicUser and BoxAdmin are text in the source and become the Is*
                    ' Booleans here.
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        With .FunctionLimit

                            ' The six text flags go through ChengeBoolean. The two USB and
                            ' manual-address values are already Booleans in the source and are
                            ' copied directly.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The *2 values come from the source's Boolean Is* properties, not
                            ' from the text flags converted above. In server mode only "All" or
                            ' "Off" is produced. For example, IsEnableCopy True gives "All".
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

                        ' Server identity fields are copied verbatim, whatever the server type.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

                        ' The list is replaced with a new one just before this loop, so converting
                        ' into an existing dest does not stack entries. Every source domain is
                        ' copied here with no cap, unlike the 19-entry cap on the server list
                        ' below.
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))

                        Next

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        Dim intAuthenticationServerInfoIndex As Integer = 1
                        ' The counter starts at 1, so when no server branch runs, the padding
                        ' below fills indices 1 to 20 with 20 blank entries.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList

                        ' Only the "Server" auth type builds real server entries. Any other type
                        ' leaves just the blank padding.
                        If strAuthType = "Server" Then

                            ' A ServerType other than these three cases also leaves the counter at
                            ' 1, giving 20 blank entries and no DefaultServer assignment.
                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"

                                    ' For Active Directory, DefaultServer takes the default domain
                                    ' name. The Nds and Ntlm cases set "1" instead.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The primary entry built from ServerSetting takes Index "1",
                                    ' so the counter moves to 2.
                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))

                                    intAuthenticationServerInfoIndex = 2

                                    ' Extra domains are capped at source positions 0 to 18, so
                                    ' with the primary entry the list holds at most 20. For
                                    ' example, 5 domains leave the counter at 7, and padding then
                                    ' adds 7 to 20, which is 14 entries and 20 in all. With 25
                                    ' domains, 19 are added, the counter ends at 21, and no
                                    ' padding is added.
                                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        If intIndex < 19 Then

                                            ' These entries keep the source's own Index rather
                                            ' than the counter value. Only the padding takes its
                                            ' numbers from the counter.
                                            .AuthenticationServerInfoList.Add( _
                                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))

                                            intAuthenticationServerInfoIndex += 1

                                        End If

                                    Next

                                Case "Nds"

                                    ' "1" matches the Index given to the primary entry by
                                    ' ConvertList.
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))

                                    intAuthenticationServerInfoIndex = 2

                                Case "Ntlm"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))

                                    intAuthenticationServerInfoIndex = 2

                            End Select

                        End If

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        If intAuthenticationServerInfoIndex <= 20 Then

                            ' Pads with empty entries numbered from the counter through 20
                            ' inclusive. Example: NDS leaves the counter at 2, so slots 2 to 20
                            ' are added, 20 entries in all. A counter over 20 adds nothing.
                            Dim objAuthenticationServerInfo As CAuthenticationServerInfo = Nothing

                            For intIndex = intAuthenticationServerInfoIndex To 20

                                objAuthenticationServerInfo = New CAuthenticationServerInfo
                                ' Index is stored as text, for example "7".
                                objAuthenticationServerInfo.Index = intIndex.ToString

                                .AuthenticationServerInfoList.Add( _
                                    objAuthenticationServerInfo)

                            Next

                        End If

                    End With

                End With

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                .TrackMode.TrackType = source.TrackMode.TrackType

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                With .PublicUserSetting

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    .AuthNo = source.PublicUserSetting.AuthNo
                    ' Public-user identity and tracking fields, including the password text, are
                    ' copied unchanged.
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    With .TotalPrint

                        ' The limit value is copied as stored. Only the on/off flag is converted
                        ' from text.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    With .BwPrint

                        ' Black-and-white and colour print each carry a text LimitOn and a text
                        ' Print flag, both turned into Booleans. The source's Boolean IsPrint
                        ' properties are read again below to derive the *2 values.
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    With .ColorPrint

                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    With .ColorSend

                        ' The converted send flag sits beside the source's Boolean
                        ' ColorSend.IsSend, which decides the scan and fax values below.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    With .FunctionLimit

                        ' The six text flags are converted, while the two USB and manual-address
                        ' Booleans are copied directly, as in the server section.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        '' EnablePrint
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then

                            ' Colour permission wins. If ColorPrint.IsPrint is True the value is
                            ' "All"; if only BwPrint.IsPrint is True it is "BlackOnly". For
                            ' example, print enabled with colour False and black-and-white True
                            ' gives "BlackOnly". When neither is True, nothing is assigned here
                            ' and EnablePrint2 keeps what dest already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                                .EnablePrint2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                                .EnablePrint2 = "BlackOnly"

                            End If

                        Else

                            .EnablePrint2 = "Off"

                        End If

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        '' EnablePrintSend
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then

                            ' Print-send follows the print rule, keyed on ColorPrint and BwPrint
                            ' rather than ColorSend, including leaving the value unassigned when
                            ' neither is True.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then

                                .EnablePrintSend2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then

                                .EnablePrintSend2 = "BlackOnly"

                            End If

                        Else

                            .EnablePrintSend2 = "Off"

                        End If

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        '' EnableScan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then

                            ' Scan is keyed on ColorSend.IsSend and has only two outcomes when
                            ' enabled. False gives "BlackOnly", so this value is always assigned.
                            If source.PublicUserSetting.ColorSend.IsSend Then

                                .EnableScan2 = "All"

                            Else

                                .EnableScan2 = "BlackOnly"

                            End If

                        Else

                            .EnableScan2 = "Off"

                        End If

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        '' EnableCopy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then

                            ' Copy follows the same colour-then-black-and-white rule as print.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                                .EnableCopy2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                                .EnableCopy2 = "BlackOnly"

                            End If

                        Else

                            .EnableCopy2 = "Off"

                        End If

                        ' Fax send follows the scan rule, keyed on ColorSend.IsSend, so it too is
                        ' always assigned.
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

                End With

            End With

            ' This is the same object the caller receives through the ByRef dest.
            Return dest

        End Function

        ''' <summary>
        ''' ConvertItem passes Nothing here, so each call yields a fresh object holding the three
        ''' copied fields.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As CActiveDirectoryDomainInfo) _
                                           As CActiveDirectoryDomainInfo

            If dest Is Nothing Then

                dest = New CActiveDirectoryDomainInfo

            End If

            With dest

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary server entry, always with Index "1" and IsEntryInfo True. For a
        ''' ServerType outside the three cases, it returns a new entry with none of these fields
        ''' set. ConvertItem calls it only within the matching cases.
        ''' </summary>
        Public Shared Function ConvertList( _
                                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As CAuthenticationServerInfo
            objAuthenticationServerInfo = New CAuthenticationServerInfo

            With objAuthenticationServerInfo

                Select Case source.ServerType

                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' Relies on a new CAuthenticationServerInfo already holding its
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo objects. The server name also
                        ' goes into the type-specific sub-object.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' A property passed ByRef in Visual Basic is copied in and written back,
                        ' so SetEditFlag's change lands on EditFlag.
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

            Return objAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Builds an extra Active Directory entry. Entry goes through ChengeBoolean, so an empty
        ''' string reads as False.
        ''' </summary>
        Public Shared Function ConvertList( _
                                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As CAuthenticationServerInfo

            ' Index comes from the source entry, not from ConvertItem's slot counter.
            objAuthenticationServerInfo = New CAuthenticationServerInfo With {.Index = source.Index, _
                                                                              .IsEntryInfo = CCommon.ChengeBoolean(source.Entry), _
                                                                              .ServerType = "ActiveDirectory", _
                                                                              .ServerName = source.ActiveDirectoryDomain}
            objAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            ' As in the primary entry, a Registered flag becomes Appended and is written back
            ' through the ByRef property.
            SetEditFlag(objAuthenticationServerInfo.EditFlag)

            Return objAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Only Registered is changed, to Appended; every other value passes through untouched. For
        ''' example, Modified stays Modified.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag

                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended

            End Select

        End Sub

    End Class

End Namespace
