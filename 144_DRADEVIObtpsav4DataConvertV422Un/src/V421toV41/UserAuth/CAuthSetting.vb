' Copies V421 user-authentication settings into a V41 AuthSetting: common mode, auth mode with its
' server setting and function limits, track mode, and the public user setting with its limits and
' counters. Most fields are copied one to one. Two string values are rewritten: a server type of
' "NdsOverTcpIp" becomes "Nds", and a manual address input of "FaxOnly" becomes "Off", in both
' function-limit blocks. The Active Directory domain list is rebuilt entry by entry through
' ConvertList. CConvertDevice.DataDataToV41 calls ConvertItem with Nothing as dest, so a new
' object is created there.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV41
Namespace V421toV41.UserAuth
Public Class CAuthSetting
    '----------------------------------------------------------------------------
    '   Function    :   create UserAuth.CAuthSetting data object.
    '   Args        :
    '   return      :   UserAuth.CAuthSetting object
    '   comment     :
    '----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting) As DataObjectV41.Device.UserAuth.CAuthSetting
        ' Loop index for the Active Directory domain info list.
        Dim i As Integer = 0
        ' Because dest is ByRef, a created instance flows back to the caller; an existing one is
        ' updated in place.
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.UserAuth.CAuthSetting
        End If

        With dest
            'Design check 1.  v4.2_DataConvert:Start 2010/10/28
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
                'Design check 4.  v4.2_DataConvert:Start 2010/10/19
                With .ServerSetting
                    ' Exact string comparison: only "NdsOverTcpIp" is changed to "Nds"; any other
                    ' value, including Nothing, is copied unchanged.
                    If (source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp") Then
                        .ServerType = "Nds"
                    Else
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                    End If
                    'Design check 4.  v4.2_DataConvert:End
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so a reused dest does not keep old
                    ' domain entries.
                    .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' With an empty source list Count is 0 and nothing is added; otherwise entries
                    ' are appended in source order, each as a new object.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    .FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                    .FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                    .FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                    .FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                    .FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                    .FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    .FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    ' "FaxOnly" is mapped to "Off"; every other value passes through, for example
                    ' "Off" stays "Off".
                    If (source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly") Then
                        .FunctionLimit.EnableAddressManualInput = "Off"
                    Else
                        .FunctionLimit.EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                    End If
                    .FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                    .FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                    .FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                    .FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                End With
            End With
            'Design check 1.  v4.2_DataConvert:End
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            'Design check 2.  v4.2_DataConvert:Start 2010/10/28
            With .PublicUserSetting
                ' Public user identity fields are copied verbatim, including the password and its
                ' overwrite flag.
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
                    ' Same "FaxOnly" to "Off" rule as the server-side function limits; both places
                    ' need to change together to keep the two groups consistent.
                    If (source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly") Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                End With
                ' TotalPrint copies only Limit and IsLimitOn; the black-and-white and colour
                ' groups below also carry IsPrint.
                With .TotalPrint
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
                ' Only the IsSend flag is copied for colour sending.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
            End With
            'Design check 2.  v4.2_DataConvert:End
        End With

        Return dest
    End Function

    'Design check 4.  v4.2_DataConvert:Start 2010/10/19
    Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim destList As New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With destList
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return destList
    End Function
    'Design check 4.  v4.2_DataConvert:End
End Class
End Namespace
