' Converts V42 user authentication settings into V61 ones. ConvertItem copies common mode,
' authentication mode with its server settings, track mode and public user settings. Along the way
' it renames one server type and derives the V61 string-valued "2" function limits from V42
' booleans. ConvertList converts a single Active Directory domain entry and is called once per
' entry from ConvertItem. The destination is reused when given and created when Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V42toV61.Common
Imports DataObjectV61 = DRADEVIO.bt.psa.v4.DataObjectV61
Namespace V42toV61.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Every nested group of dest is filled in place rather than created, so those sub-objects must
    ''' already exist. Source and all its nested parts are read without Nothing checks.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, _
    ByRef dest As DataObjectV61.Device.UserAuth.CAuthSetting) As DataObjectV61.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        ' Because dest is ByRef, a Nothing argument is replaced in the caller's variable by this
        ' new object.
        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.CAuthSetting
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
                    ' Only the exact value "NdsOverTcpIp" is rewritten, to "Nds"; every other
                    ' server type, including "Nds" itself, passes through unchanged.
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
                    ' The domain list is always replaced by a new one and filled in source order,
                    ' so entries already in dest are dropped; a source count of 0 leaves it empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    With .FunctionLimit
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
                        ' For server settings each "2" field is only ever "All" or "Off", decided
                        ' by the matching boolean alone. For example, IsEnableCopy False gives
                        ' EnableCopy2 "Off"; there is no "BlackOnly" case here, unlike the public
                        ' user settings below.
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
                End With
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' The overwrite flag and password are copied as-is.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                ' Each limit and its on/off flag are copied independently; no check ties a limit
                ' to its flag.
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
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    '2011/04/15 PRINT25
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    '2011/04/15 PRINT25
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    '2014.11.17 add
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    '2015.09.14 add for IV-21126
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    'Print
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        ' The print result depends on both the function flag and the print color
                        ' flags: enabled with color print gives "All", enabled with only
                        ' black-and-white print gives "BlackOnly", and disabled gives "Off". If
                        ' printing is enabled but neither IsPrint is True, nothing is assigned and
                        ' EnablePrint2 keeps whatever dest already held.
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    'Print Send
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        ' Print send uses the print color flags (ColorPrint and BwPrint), not
                        ' ColorSend, and has the same unassigned case when neither IsPrint is
                        ' True.
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan uses ColorSend and has only two outcomes when enabled, so
                        ' EnableScan2 is always assigned: IsSend True gives "All", otherwise
                        ' "BlackOnly".
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'Copy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        ' Copy follows the same print color flags and rules as Print, including
                        ' leaving EnableCopy2 unchanged when neither IsPrint is True.
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        ' Fax send mirrors Scan: it is driven by ColorSend and is always assigned
                        ' one of "All", "BlackOnly" or "Off".
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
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
    ''' Converts one domain entry, not a list, into a new object on each call; Index is copied from
    ''' the source, so the Index values in the rebuilt list match the source entries.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim ResObj As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With ResObj
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return ResObj
    End Function
End Class
End Namespace
