' Copies user authentication settings from the V42 model into V421. ConvertItem walks the
' destination's nested groups (common mode, authentication mode with its server settings and
' function limits, track mode and the public user) and writes each source value into the object
' the destination already holds. Only two places differ from a straight copy: the server type
' "NdsOverTcpIp" is shortened to "Nds", and the Active Directory domain list is rebuilt with one
' ConvertList call per entry. Apart from that list, none of the destination's nested objects is
' created here, so they must already exist.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V42toV421.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, _
               ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting) _
               As DataObjectV421.Device.UserAuth.CAuthSetting

            Dim iCount As Integer = 0

            ' dest is ByRef, so a Nothing argument, as DataDataToV421 passes, is replaced by a new
            ' instance visible to the caller.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CAuthSetting
            End If

            With dest

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'Copy Type object 
                    With .ServerSetting
                        ' This is an exact string match. A source type of "NdsOverTcpIp" is stored
                        ' as "Nds", while any other value, including "Nds" itself, is copied
                        ' unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '< MCNoticeServer Change Start
                        ' Convert from DataObjectV42 to DataObjectV421
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list was just replaced by a new empty one, so any entries dest held
                        ' are dropped rather than appended to. An empty source list leaves it
                        ' empty, and a source with two domains yields two converted entries in the
                        ' same order.
                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
                        Next
                        '< MCNoticeServer Change End >

                        With .FunctionLimit
                            ' Twelve permission flags are copied one by one. The public user block
                            ' below copies the same twelve in a different order, which has no
                            ' effect because each assignment is independent.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        End With
                    End With
                End With

                ' Only the track type is carried over for track mode.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'Copy Type object 
                With .PublicUserSetting
                    ' The public user's identity, track assignment, icon and stored password are
                    ' copied verbatim. OverWritePassword is copied as a flag alongside them and is
                    ' not acted on here.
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
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With

                    'Copy Type object 
                    With .TotalPrint
                        ' The total, black-and-white and color print limits are copied as raw
                        ' limit values with their on flags. No limit is recalculated or checked
                        ' against another.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'Copy Type object 
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Copy Type object 
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'Copy Type object 
                    With .ColorSend
                        ' Color send carries only its IsSend flag.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                End With

            End With

            Return dest

        End Function

        '< MCNoticeServer Change Start
        Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Builds one new V421 domain entry from one V42 entry, copying Index, Entry and the
            ' domain name unchanged. ConvertItem calls it once per list position.
            Dim dest As New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
        '< MCNoticeServer Change End >
    End Class
End Namespace
