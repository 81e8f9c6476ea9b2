' Converts a V40 user-authentication setting object into its V53 counterpart. Most fields are
' copied one to one, and V40 flag values are passed through the CCommon helpers. ConvertItem is
' the entry point: it walks the common mode, the auth mode with its server settings, the track
' mode and the public-user setting in turn, and calls the ConvertList overloads for each nested
' domain or server record. The V53 model adds per-function "All"/"BlackOnly"/"Off" fields and a
' 20-slot authentication server list, which ConvertItem derives from the V40 data. The two
' overloads that build server entries pass each filled entry's edit flag to SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V40toV53.Common

Namespace V40toV53.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' Fills dest from source and returns it. When dest is Nothing a new V53 object is created,
        ''' and because dest is ByRef the caller's variable receives that object as well. With an
        ''' existing dest, scalar fields are overwritten and both server lists are replaced by new
        ''' lists. Any "2" field that a branch below leaves unassigned keeps whatever value dest
        ''' already held. source and its nested objects are read without Nothing checks, so they
        ''' must all be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' Single loop counter, reused by all three loops below.
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The auth type is kept in a local so the server-list branch further down can
                    ' test it after the inner With blocks.
                    Dim authType As String
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType

                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' The V40 Enable* values go through CCommon.ChengeBoolean into the V53
                            ' Is* properties. ScanToUsb and AddressManualInput are already Is*
                            ' properties on the V40 side, so they are copied directly.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' For the server-side limit the V53 three-state fields only ever
                            ' receive "All" or "Off". The choice is decided by the source's
                            ' IsEnable* properties, not by the Is* values just assigned to dest.
                            ' For example, a source with IsEnableCopy False yields EnableCopy2
                            ' "Off".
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
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces any existing one. Each V40 domain record becomes a
                        ' V53 CActiveDirectoryDomainInfo through the two-argument ConvertList,
                        ' where passing Nothing makes it create a new object.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), Nothing))
                        Next

                        'ServerType AuthenticationServerInfoList
                        Dim iNo As Integer = 1

                        ' The V53 server list always ends with exactly 20 entries. iNo is the next
                        ' free slot number: filled entries come first, and blank numbered entries
                        ' pad the list up to 20. Example: ActiveDirectory with 3 domain records
                        ' gives the primary entry plus 3 domain entries, iNo becomes 5, then 16
                        ' blanks numbered 5 to 20 follow. With 25 records only the first 19 are
                        ' added, iNo reaches 21, and no padding follows.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Entries are built only when the V40 auth type equals "Server". Any other
                        ' auth type, or a ServerType not matched below, leaves iNo at 1, so the
                        ' list becomes 20 blank entries indexed "1" to "20".
                        If authType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the V40
                                    ' default-domain value. Nds and Ntlm below set the default to
                                    ' "1", which is the Index the ServerSetting overload of
                                    ' ConvertList gives the primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The primary entry is built from the server setting itself
                                    ' and takes slot 1, which is why iNo moves to 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNo = 2

                                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' The index < 19 test caps the domain entries at 19, so
                                        ' together with the primary entry the list never exceeds
                                        ' 20. These entries keep the Index from their own V40
                                        ' record, so their numbering is not tied to iNo.
                                        If index < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                            iNo = iNo + 1
                                        End If
                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNo = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iNo = 2
                            End Select
                        Else
                            '‰½‚à‚µ‚È‚¢
                        End If
                        ' Pads the remaining slots with blank entries whose Index is the slot
                        ' number as text, for example "7" for slot 7. Once 20 entries exist, iNo
                        ' is 21 and nothing is added.
                        If iNo <= 20 Then
                            For index = iNo To 20
                                Dim authServer As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                authServer.Index = index.ToString
                                .AuthenticationServerInfoList.Add(authServer)
                            Next
                        End If

                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public-user identity, password, tracking and icon values are copied as they are,
                ' without conversion.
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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput


                        ' For the public user, print, print-send and copy take their three-state
                        ' value from the source's colour and black-and-white print permissions.
                        ' Colour allowed gives "All", and only black-and-white allowed gives
                        ' "BlackOnly". If the function is enabled but neither permission is set,
                        ' the field is left unassigned. Example: IsEnablePrint True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give EnablePrint2
                        ' "BlackOnly".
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

                        ' Scan and fax send check only ColorSend. An enabled function without
                        ' colour send therefore always becomes "BlackOnly" and is never left
                        ' unassigned, unlike print, print-send and copy.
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


                    ' Limits are copied as they are, while the LimitOn, Print and Send values go
                    ' through ChengeBoolean into the V53 Is* properties.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies one V40 domain record into a V53 domain record, creating dest when it is Nothing
        ''' and handing it back through the ByRef parameter. Entry is copied unchanged here, whereas
        ''' the single-argument overload below converts it with ChengeBoolean into IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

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
        ''' Builds the primary authentication server entry from the V40 server setting. The server
        ''' name depends on the type: the Active Directory domain, the NDS tree, or the NTLM domain.
        ''' Each matched type gets Index "1", IsEntryInfo True and the matching sub-info. Any other
        ''' ServerType returns a new entry left at its default values, without a SetEditFlag call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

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
        ''' Turns one V40 Active Directory domain record into a V53 server entry for ConvertItem's
        ''' server list. The domain serves as both the server name and the Active Directory domain,
        ''' and the entry keeps the record's own Index.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return dest
        End Function
        ''' <summary>
        ''' Called by the server-entry converters on a new entry's EditFlag property. Because the
        ''' argument is ByRef, any value assigned here is written back to that property.
        ''' </summary>
        Private Overloads Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
        End Sub

    End Class
End Namespace
