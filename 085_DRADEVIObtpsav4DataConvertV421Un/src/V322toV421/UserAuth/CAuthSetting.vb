' Converts a v3.22 user authentication settings object into its v4.21 counterpart, field by field.
' ConvertItem drives the work. It fills or creates the destination and copies the common, auth,
' track and public user sections. It calls the ConvertList overloads to turn v3.22 domain and
' server data into v4.21 list items. For server authentication it also builds the new
' authentication server list from the single v3.22 server setting plus the Active Directory domain
' list, then pads it with blank numbered entries up to index 20.
Option Explicit On
Option Strict On

Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V322toV421.Common.CCommon

Namespace V322toV421.UserAuth

    ''' <summary>
    ''' Convert Object For CAuthSetting From V3.22 To V4.21
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert from CAuthSetting of Object V3.22 to CAuthSetting of Object v4.21 
        ''' </summary>
        ''' <param name="source">Source of Object v3.22</param>
        ''' <param name="dest">Dest of Object v4.21</param>
        ''' <returns>Dest of CAuthSetting in Object V4.21</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting _
                                        ) As DataObjectV421.Device.UserAuth.CAuthSetting
            ' The one counter i is reused by the domain copy loop, the Active Directory server
            ' loop and the padding loop; each For statement resets it.
            Dim i As Integer = 0
            ' A caller may pass an existing dest to be filled in place. Because dest is ByRef, a
            ' newly created object reaches the caller through the argument as well as through the
            ' return value.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' GetEditFlag and ChengeBoolean come from the imported CCommon module, which is
                ' how they are called here without qualification.
                .EditFlag = GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                ' The auth type is captured here, before the nested With blocks, so the server
                ' list logic below can still test it while ServerSetting is the current With
                ' target.
                Dim strAuthType As String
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
                            ' These two flags are assigned directly, without ChengeBoolean, unlike
                            ' the other function limits in this block.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The list is always replaced with a new one, so entries already present
                        ' in a reused dest are discarded rather than merged. Each source entry
                        ' goes through the two-argument overload, and passing Nothing makes it
                        ' create a fresh object for every entry.
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next i

                        ' intList holds the next index to fill in the server list. It is 1 when
                        ' nothing has been added, 2 after the main server entry, and one more for
                        ' each Active Directory domain added.
                        Dim intList As Integer = 1
                        .AuthenticationServerInfoList = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        Dim strServerType As String
                        ' Only the "Server" auth type gets real server entries. For any other auth
                        ' type, or a server type matching no Case, intList stays 1 and the list
                        ' ends up with 20 blank entries indexed 1 to 20.
                        If "Server" = strAuthType Then
                            strServerType = source.AuthMode.ServerSetting.ServerType
                            Select Case strServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, DefaultServer takes the v3.22 default
                                    ' domain value. Nds and Ntlm instead use the fixed "1", the
                                    ' index given to the main server entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The one-argument overload taking CServerSetting builds entry
                                    ' index "1" from the main domain setting.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intList = 2

                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' The i < 19 check caps the domain entries at 19, so
                                        ' together with the main entry the list holds at most 20.
                                        ' Any further domains are skipped silently, and the loop
                                        ' still runs to the end. Each domain entry keeps its own
                                        ' source Index rather than taking intList.
                                        If i < 19 Then
                                            ' Overload resolution picks the one-argument version
                                            ' here, which returns a CAuthenticationServerInfo. The
                                            ' two-argument call used for the domain info list
                                            ' above returns a CActiveDirectoryDomainInfo instead.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            intList = intList + 1
                                        End If
                                    Next i

                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intList = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intList = 2
                            End Select
                        End If

                        ' The list is padded to 20 entries. Example: Active Directory with 3
                        ' domains leaves intList at 5, so blank entries 5 to 20 are added (16 of
                        ' them), giving 20 in all. With 19 or more domains intList reaches 21 and
                        ' no padding is added.
                        If intList <= 20 Then
                            Dim objInitial As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            For i = intList To 20
                                objInitial = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding entries get only an Index; every other member keeps the
                                ' default of a newly created object.
                                objInitial.Index = i.ToString

                                .AuthenticationServerInfoList.Add(objInitial)
                            Next
                        End If
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public user values are copied as is, with the on/off style fields in the nested
                ' blocks going through ChengeBoolean.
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
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With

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

            ' The object returned is the same one now held in the ByRef dest.
            Return dest

        End Function


        ''' <summary>
        ''' Convert from CActiveDirectoryDomainInfo of Object v3.22 to CActiveDirectoryDomainInfo of Object v4.21
        ''' </summary>
        ''' <param name="source">Source of Object v3.22</param>
        ''' <param name="dest">Dest of Object v4.21</param>
        ''' <returns>Dest of CActiveDirectoryDomainInfo in Object V4.21</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                        ) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' As in ConvertItem, the caller's object is reused when given, otherwise a new one is
            ' created and written back through dest.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                ' Entry is copied unchanged here, whereas the one-argument overload for the same
                ' source type passes it through ChengeBoolean into IsEntryInfo.
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert from CServerSetting of Object v3.22 to CAuthenticationServerInfo of Object v4.21
        ''' </summary>
        ''' <param name="source">Source of Object v3.22</param>
        ''' <returns>Dest of CAuthenticationServerInfo in Object v4.21</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
                                        ) As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A new object is always returned. If ServerType matches none of the three cases, it
            ' comes back with only its default values.
            Dim objServerInfo As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objServerInfo

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Index "1" and IsEntryInfo True make this the first, enabled server
                        ' entry. ConvertItem relies on this when it sets intList to 2, and when it
                        ' sets DefaultServer to "1" for Nds and Ntlm.
                        .Index = "1"
                        .IsEntryInfo = True
                        ' ServerName is taken from the key field that matches the type: the domain
                        ' for Active Directory, the tree for Nds, and the NTLM domain for Ntlm.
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

            Return objServerInfo

        End Function

        ''' <summary>
        ''' Convert from CActiveDirectoryDomainInfo of Object v3.22 to CAuthenticationServerInfo of Object v4.21
        ''' </summary>
        ''' <param name="source">Source of Object v3.22</param>
        ''' <returns>Dest of CAuthenticationServerInfo in Object v4.21</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                        ) As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' ConvertItem calls this for each of up to 19 extra Active Directory domains.
            ' ServerType is set to "ActiveDirectory" here, and no type is read from the source
            ' entry.
            Dim objServer As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objServer
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' Every converted entry's edit flag goes through SetEditFlag, as in the
                ' CServerSetting overload.
                SetEditFlag(.EditFlag)
            End With

            Return objServer
        End Function

        ''' <summary>
        ''' ConvertEditFlag
        ''' </summary>
        ''' <param name="enmEditFlag">enmEditFlag</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
            ' Only the Modified case makes an assignment, and it writes back the same value. Any
            ' other flag passes through the Select with no assignment.
            Select Case enmEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class

End Namespace
