' Converts a V322 user-authentication setting into its V70 form. ConvertItem walks the source
' section by section: edit flag, common mode, authentication mode with its server setting, track
' mode and public user setting. It copies plain values, turns V322 string flags into Booleans
' through CCommon.ChengeBoolean, and derives the V70 "2" function-limit fields as All, BlackOnly
' or Off. The ConvertList overloads build the list entries, and the authentication-server entries
' are finished through SetEditFlag. The authentication-server list always ends up with 20 entries,
' padded with blank indexed placeholders.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V322toV70.Common

Namespace V322toV70.UserAuth

    Public Class CAuthSetting
#Region " Convert "

        '**********************************************************
        ' Method  : ConvertItem
        ' Argument: Source item
        '           Destination item
        ' Return  : Destination item
        '**********************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV70.Device.UserAuth.CAuthSetting) As DataObjectV70.Device.UserAuth.CAuthSetting
            ' dest is ByRef, so a newly created object also replaces the caller's Nothing. An
            ' existing dest is updated in place, and any of its fields not assigned below keep
            ' their earlier values.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.CAuthSetting
            End If

            ' The authentication type is saved here because the server-setting block further down,
            ' nested inside other With blocks, uses it to decide whether real server entries are
            ' added.
            Dim strAuthType As String
            With dest
                ' Parameters
                ' EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' Common mode
                With .CommonMode
                    ' The V322 common-mode flags are strings. ChengeBoolean maps an empty string
                    ' to False and otherwise parses the text, so unparsable text raises an
                    ' exception during conversion.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' Authentication mode
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    ' ServerSetting
                    With .ServerSetting
                        With .FunctionLimit
                            ' Each V322 function-limit flag here is a string converted to Boolean.
                            ' The USB and manual-input settings are read from Boolean properties
                            ' and copied directly.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' FunctionLimit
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        Dim intCnt As Integer
                        ' The domain list is replaced, not merged. Passing Nothing makes the
                        ' two-argument ConvertList create a new V70 object for each source entry;
                        ' an empty source list leaves an empty list.
                        For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next

                        ' AuthenticationServerInfoList
                        Dim intNo As Integer = 1
                        ' intNo tracks the next index still to be filled, and the list always ends
                        ' with 20 entries: real ones first, blank placeholders after. Example:
                        ' Active Directory with 3 domains adds the server entry (intNo 2), then
                        ' three domain entries (intNo 5), then 16 placeholders indexed 5 to 20,
                        ' for 20 in all.
                        .AuthenticationServerInfoList = New DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only server authentication gets real entries. For any other auth type,
                        ' or a server type not listed below, intNo stays 1 and all 20 entries are
                        ' placeholders indexed 1 to 20.
                        If (strAuthType = "Server") Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"


                                    ' The single-argument overload for the server setting builds
                                    ' entry 1 from the Active Directory domain field.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intNo = 2

                                    For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries are added (source positions 0
                                        ' to 18), so with the server entry the real entries never
                                        ' exceed 20. The loop still visits the rest but skips
                                        ' them; with 25 domains intNo ends at 21.
                                        If (intCnt < 19) Then
                                            ' Passing only the domain selects the overload that
                                            ' builds an authentication-server entry, and that
                                            ' entry keeps the source's own Index rather than
                                            ' intNo.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                            intNo = intNo + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' For Nds the converted entry only has IsEntryInfo set to
                                    ' False, but it still takes the first slot, so padding starts
                                    ' at 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intNo = 2

                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intNo = 2

                            End Select

                        End If


                        ' When the domain cap was reached, intNo is 21 and no padding is added.
                        ' Otherwise each blank entry gets only its index as text, for example "7".
                        If (intNo <= 20) Then
                            For intCnt = intNo To 20
                                Dim value As New DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                value.Index = intCnt.ToString

                                .AuthenticationServerInfoList.Add(value)
                            Next
                        End If

                    End With
                End With
                '  TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' PublicUserSetting
                With .PublicUserSetting
                    ' Public user fields, including Password and the track identifiers, are copied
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
                    ' TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' Limits are copied unchanged, while each LimitOn, Print or Send string
                        ' becomes a Boolean through ChengeBoolean.
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' BwPrint
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' ColorPrint
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With
                    ' ColorSend
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    ' FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' These two settings are read from Boolean properties and copied without
                        ' conversion.
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' FunctionLimit
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax levels depend on ColorSend.IsSend instead, so an enabled
                        ' function always gets All or BlackOnly and never keeps an earlier value.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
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

            ' The return value and the ByRef dest are the same object, so callers may use either
            ' one.
            Return dest
        End Function

        '**********************************************************
        ' Method  : ConvertList
        ' Argument: Source item
        '           Destination item
        ' Return  : Destination item
        '**********************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' As in ConvertItem, a Nothing dest is replaced by a new object that the caller also
            ' sees. Index, Entry and the domain name are the only values copied, each taken
            ' unchanged from the source.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        '**********************************************************
        ' Method  : ConvertList
        ' Argument: Source item
        ' Return  : Destination item
        '**********************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds a fresh authentication-server entry from the server setting. Only the three
            ' server types listed set any field, so any other type yields an entry with default
            ' values.
            Dim dest As New DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' The primary server always takes index "1" and is marked as an entry. Its
                        ' display name and its Active Directory info both come from
                        ' ActiveDirectoryDomain.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' SetEditFlag runs on the new object's flag, so a starting value of
                        ' Deleted becomes Modified.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        ' Nds sets no index, name or type; only the entry flag is turned off.
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        ' Ntlm follows the Active Directory case but takes its name and its Ntlm
                        ' info from NtlmDomain.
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

        '**********************************************************
        ' Method  : ConvertList
        ' Argument: Source item
        ' Return  : Destination item
        '**********************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one authentication-server entry per Active Directory domain. The Index is the
            ' V322 index unchanged, and the Entry string becomes IsEntryInfo, so an empty Entry
            ' gives False.
            Dim dest As New DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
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
        '**********************************************************
        ' Method  : SetEditFlag
        ' Argument: Edit flag
        '**********************************************************
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)

            ' Only Deleted is changed, to Modified; every other flag is kept. When the argument is
            ' a property such as .EditFlag, Visual Basic passes it ByRef by copying it in and
            ' writing the result back.
            Select Case enmEditFlag
                Case EEditFlag.Deleted
                    enmEditFlag = EEditFlag.Modified
            End Select

        End Sub

#End Region

    End Class

End Namespace
