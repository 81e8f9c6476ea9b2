' Copies a user-authentication setting from V421 into V40. ConvertItem fills the destination
' section by section: common mode, auth mode with its server setting and function limits, track
' mode, and public-user settings with print limits and colour send. A Nothing destination is
' created and reaches the caller both through ByRef and as the return value. Only the server type
' is translated; every other value is copied as is. The Active Directory domain list is rebuilt on
' each call from per-item copies made by ConvertList. Nested source objects are read without null
' checks, and the destination's nested objects are written through With, so both sides must
' already hold them.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth

Namespace V421toV40.UserAuth
    Public Class CAuthSetting
        Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting
            ' c_Count is the index for the Active Directory domain loop below.
            Dim c_Count As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.CAuthSetting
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
                    With .ServerSetting
                        ' Only the exact value "NdsOverTcpIp" becomes "Nds". Any other server
                        ' type, including "Nds" itself, is copied unchanged.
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
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain    '2.03.000 add
                        ' A new list replaces any existing one, so converting into an existing
                        ' destination does not append duplicates. A source with 3 domains gives
                        ' exactly 3 entries, in source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList   '2.03.000 add
                        For c_Count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1       '2.03.000 add
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(c_Count)))
                        Next                                                                                            '2.03.000 add
                        'CFunctionLimit
                        With .FunctionLimit
                            ' Server-side function limits copy every flag the public-user limits
                            ' below also copy, including address manual input.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput    '2.06.000 オートフォーマット規制対応
                        End With
                    End With
                End With
                ' Track mode carries only the track type.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The overwrite-password flag and the password are copied exactly as stored,
                    ' with no conversion.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    '/// Add From Here 2013/09/18 Changing function limits
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    '/// Add End Here 2013/09/18 Changing function limits
                    With .TotalPrint
                        ' Total print copies the limit and its on flag. The black-and-white and
                        ' colour blocks below also copy the IsPrint flag.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Colour send carries only the IsSend flag.
                    With .ColorSend                 '2.02.000 add
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend     '2.02.000 add
                    End With                        '2.02.000 add
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Converts a single domain entry into a new V40 object, copying index, entry and domain
        ''' name. The source entry must not be Nothing.
        ''' </summary>
        Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo     '2.03.000 add
            With dest                                                           '2.03.000 add
                .Index = source.Index                                           '2.03.000 add
                .Entry = source.Entry                                           '2.03.000 add
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain           '2.03.000 add
            End With                                                            '2.03.000 add
            Return dest
        End Function

    End Class
End Namespace
