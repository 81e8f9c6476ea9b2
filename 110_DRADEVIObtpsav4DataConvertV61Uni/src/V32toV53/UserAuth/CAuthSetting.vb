' Converts a V32 user authentication setting into its V53 form. ConvertItem walks the common mode,
' authentication mode, server setting, track mode and public user setting, turning V32 text flags
' into Booleans through CCommon. It also derives the V53 "All"/"BlackOnly"/"Off" limit strings
' from the source's Boolean properties. The ConvertList overloads build single list entries,
' either a copied Active Directory domain record or an authentication server entry. ConvertItem
' combines those entries into an authentication server list that always ends up with twenty
' entries. SetEditFlag is applied to each server entry built here.
Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V32toV53.Common.CCommon

Namespace V32toV53.UserAuth
    ''' <summary>
    ''' convert class of auth setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' The source and all of its nested parts are read without null checks, so each must exist.
        ''' The nested objects on dest, such as CommonMode, AuthMode and PublicUserSetting, are
        ''' written into rather than replaced, so they must already exist on the V53 object. Dest is
        ''' created when Nothing, and because it is ByRef the caller's variable then refers to it.
        ''' The same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As V53Device.UserAuth.CAuthSetting) As V53Device.UserAuth.CAuthSetting
            ' Holds the source AuthType. It is later compared with "Server" to decide whether real
            ' server entries are built.
            Dim strServerName As String
            ' Next free server slot number. A value of 1 means no slot is filled yet, and 21 means
            ' all twenty are used.
            Dim intPosition As Integer
            ' Loop counter, reused by the domain copy loop, the Active Directory entry loop and
            ' the padding loop.
            Dim fila As Integer = 0
            Dim objServer As CAuthenticationServerInfo

            If dest Is Nothing Then
                dest = New V53Device.UserAuth.CAuthSetting
            End If
            With dest
                ' set edit flag
                .EditFlag = CConvert.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CConvert.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CConvert.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' Captured here, while inside the AuthMode block, so the server list logic
                    ' further down can test the authentication type.
                    strServerName = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CConvert.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CConvert.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CConvert.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit

                            '' EnableCopy : Off/All to premit setting to functions all on/off
                            .IsEnablePrint = CConvert.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CConvert.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CConvert.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CConvert.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CConvert.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CConvert.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' Copied without conversion, unlike the text flags above.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The "2" limit strings are derived from the source's Is* properties,
                            ' not from the converted text flags above. For example, IsEnableCopy
                            ' True gives "All" and False gives "Off"; the server setting never
                            ' produces "BlackOnly".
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

                            '' EnableScan : Off/All to premit setting to functions all on/off
                            '' EnablePrintSend : Off/All to premit setting to functions all on/off
                            '' EnableFaxSend : Off/All to premit setting to functions all on/off
                            '' EnablePrint : Off/All to premit setting to functions all on/off


                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held. Each source domain is copied in
                        ' order through the two-argument ConvertList overload, with Nothing as
                        ' destination so every copy is a new object.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For fila = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(fila), Nothing))
                        Next

                        ' Every path below leaves exactly twenty entries. With a non-"Server"
                        ' AuthType or an unrecognised ServerType, the list stays empty and padding
                        ' adds indexes 1 to 20. Nds and Ntlm add one entry plus 19 blanks. Active
                        ' Directory adds one entry plus up to 19 domains, then blanks for the
                        ' rest.
                        intPosition = 1
                        .AuthenticationServerInfoList = New V53Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If strServerName = "Server" Then

                            ' A ServerType other than the three cases adds nothing, leaving
                            ' intPosition at 1.
                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"
                                    ' The first entry, Index "1", comes from the server setting
                                    ' itself through the CServerSetting overload of ConvertList.
                                    ' The default server is the default domain name.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intPosition = 2

                                    For fila = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' Only source domains 0 to 18 are added, so the list never
                                        ' exceeds twenty entries. For example, 5 domains give
                                        ' entries 1 plus 5 and intPosition 7, then padding adds
                                        ' indexes 7 to 20. With 25 domains, 19 are added,
                                        ' intPosition reaches 21 and no padding is added.
                                        If fila < 19 Then
                                            ' These entries take their Index from the source
                                            ' domain record, while the blank padding entries take
                                            ' theirs from intPosition.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(fila)))
                                            intPosition = intPosition + 1
                                        End If
                                    Next

                                Case "Nds"

                                    ' "1" is the same value as the Index given to the single
                                    ' server entry that ConvertList builds for this type.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intPosition = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intPosition = 2

                            End Select


                        End If

                        ' Fills the remaining slots with empty entries whose Index runs from
                        ' intPosition to 20 inclusive. Example: intPosition 2 adds 19 blank
                        ' entries indexed 2 to 20. Padding runs only while intPosition is at most
                        ' 20.
                        If intPosition <= 20 Then
                            For fila = intPosition To 20
                                objServer = New CAuthenticationServerInfo
                                objServer.Index = fila.ToString
                                .AuthenticationServerInfoList.Add(objServer)
                            Next

                        End If

                    End With

                End With

                ' Only the track type is carried over from the track mode.
                .TrackMode.TrackType = source.TrackMode.TrackType

                With .PublicUserSetting
                    ' Public user account fields, including the password and the overwrite
                    ' setting, are copied exactly as stored.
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
                        .IsEnablePrint = CConvert.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CConvert.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CConvert.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CConvert.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CConvert.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CConvert.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' For print, print send and copy, an enabled function becomes "All" when
                        ' colour printing is allowed, or "BlackOnly" when only black and white
                        ' printing is. If neither IsPrint is set, the string is not assigned and
                        ' keeps dest's existing value. These checks read the source's IsPrint
                        ' properties, so their order relative to the ColorPrint and BwPrint
                        ' conversion below does not matter.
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

                        ' For scan and fax send there is no black-and-white check: an enabled
                        ' function is "All" when ColorSend.IsSend is true and "BlackOnly"
                        ' otherwise.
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

                    ' The limits are copied unchanged. The text on/off flags become Booleans, so
                    ' an empty LimitOn means the limit is off.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CConvert.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = CConvert.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CConvert.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = CConvert.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CConvert.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = CConvert.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With


            End With
            Return dest
        End Function


        ''' <summary>
        ''' Used for the domain list itself. It copies Index, Entry and the domain name unchanged
        ''' into dest, creating dest when Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V53Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New V53Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        '' serverTypeを除く画面項目は同じ、よってこれを利用する　
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As V53Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the first server entry, always with Index "1" and IsEntryInfo True. The
            ' server name and the type-specific info block come from the field that matches the
            ' ServerType. An unrecognised type returns a blank entry with none of these set.
            Dim dest As New V53Device.UserAuth.Parameter.CAuthenticationServerInfo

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

                    Case Else

                End Select

            End With

            Return dest
        End Function
        ''' <summary>
        ''' Builds one additional Active Directory server entry from a domain record. An empty Entry
        ''' text gives IsEntryInfo False, so the slot is kept but not marked as an entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New V53Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                .Index = source.Index
                .IsEntryInfo = CConvert.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return dest
        End Function


#Region "SetEditFlag"
        ''' <summary>
        ''' Receives the entry's flag by reference. When the flag equals Registered it is assigned
        ''' Registered again, and any other value is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V53Device.Common.CEnumDefine.EEditFlag)

            Select Case (enmEditFlag)
                Case (V53Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = V53Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub
#End Region

    End Class
End Namespace
