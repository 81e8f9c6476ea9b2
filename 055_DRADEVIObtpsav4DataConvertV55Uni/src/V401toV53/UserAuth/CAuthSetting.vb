' Converts V401 user-authentication settings to V53, copying most fields unchanged but deriving a
' few values. The server type "NdsOverTcpIp" is renamed, and the string-valued "…2" function-limit
' fields are derived from V401 booleans. At server level each flag becomes "All" or "Off". For the
' public user the color and black-and-white flags also choose between "All" and "BlackOnly".
' ConvertItem fills the destination's nested objects in place and rebuilds only the Active
' Directory domain list, converting each entry through ConvertList.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V401Device = DRADEVIO.bt.psa.v4.DataObjectV401.Device

Namespace V401toV53.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As V401Device.UserAuth.CAuthSetting, _
    ByRef dest As V53Device.UserAuth.CAuthSetting) As V53Device.UserAuth.CAuthSetting

        ' Loop index for the Active Directory domain list below.
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New V53Device.UserAuth.CAuthSetting
        End If

        ' CommonMode, AuthMode, TrackMode and PublicUserSetting with their nested objects are
        ' written in place, never created here, so the destination must already hold them.
        With dest
            'CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'ServerSetting
                With .ServerSetting
                    ' Only the exact value "NdsOverTcpIp" is renamed to "Nds"; every other server
                    ' type passes through unchanged.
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

                    ' The list is replaced with a new one, so entries the destination held are
                    ' dropped. Source entries are converted one by one in order, and the source
                    ' list must not be Nothing.
                    .ActiveDirectoryDomainInfoList = New Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' Server-level limits carry no color information, so each flag maps only
                        ' to "All" or "Off"; for example, IsEnableCopy True gives EnableCopy2
                        ' "All".
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"

                    End With
                End With
            End With

            'TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            'PublicUserSetting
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

                'TotalPrint
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' With print enabled, color printing gives "All" and black-and-white printing
                    ' alone gives "BlackOnly". Disabled gives "Off". If print is enabled but
                    ' neither print flag is on, EnablePrint2 is not assigned and keeps the
                    ' destination's value.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send follows the print rule and is keyed to the same ColorPrint and
                    ' BwPrint flags, so it too keeps its old value when enabled with neither flag
                    ' on.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan is keyed to ColorSend instead: when enabled it is "All" with color send
                    ' and "BlackOnly" otherwise, so EnableScan2 is assigned in every case.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print rule, including keeping its old value when enabled
                    ' with neither print flag on.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule, so it is always assigned.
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
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Converts a single domain-info entry, not a list: it returns a new V53 object with the index,
    ''' entry and domain copied, and ConvertItem calls it once per source entry.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V401Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V53Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim strucBox As New V53Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With strucBox
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return strucBox

    End Function


End Class
End Namespace
