' Converts the V66 user authentication setting into the V34 form. ConvertItem copies the common
' mode, auth mode, server setting, track mode and public user setting. It rewrites values that the
' V34 model expresses differently: combined auth types collapse to one type, and the V66 string
' function limits become booleans. User-selected tracking is resolved by the caller's flag, and
' the public user's print and colour send permissions are derived from the function limits.
' ConvertList converts one Active Directory domain entry and is called once per entry while the
' server setting's domain list is built.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth

Namespace V66toV34.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Fills dest from source and returns it; dest is created when Nothing and handed back through
    ''' ByRef. IsNeedTrack matters only when the source track type is UserSelect. Several booleans
    ''' are first copied and then overwritten from the V66 string limits further down, so the later
    ''' assignments are the ones that count.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As Src.CAuthSetting, _
        ByRef dest As Dst.CAuthSetting, _
        ByVal IsNeedTrack As Boolean) _
         As Dst.CAuthSetting

        Dim i As Integer = 0

        If IsNothing(dest) Then
            dest = New Dst.CAuthSetting
        End If

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' V66 auth types without a V34 equivalent are folded. DeviceAndServer takes the
                ' source's DefaultAuthType, DeviceAndExtServer becomes Device, and every other
                ' value passes through. For example, DeviceAndServer with DefaultAuthType Device
                ' gives Device.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    If source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new one. Each source entry becomes a
                    ' new V34 entry via ConvertList, in source order, and an empty source list
                    ' leaves it empty.
                    .ActiveDirectoryDomainInfoList = New Dst.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    With .FunctionLimit
                        ' These eight flags are copied as booleans. The print, print send, copy,
                        ' scan and fax send flags are overwritten just below from the string
                        ' limits, so only box, scan to USB and manual address input keep the
                        ' copied value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Each string limit becomes a boolean: only Off gives False, and any
                            ' other value, such as All or BlackOnly, gives True. So EnableCopy2 =
                            ' BlackOnly still enables copy.
                            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' UserSelect is resolved with the caller's flag: True gives
                ' OnWithUserAuthentication and False gives None. Any other track type is kept as
                ' copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With

            With .PublicUserSetting
                ' The public user's identity, password and track values are copied unchanged,
                ' including the password overwrite flag.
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

                ' Limits and limit switches are copied as they are. The IsPrint values copied for
                ' black-and-white and colour print are replaced later from the string limits.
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
                ' The IsSend value copied here is also replaced below, from the scan and fax send
                ' limits.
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
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    With source.PublicUserSetting.FunctionLimit
                        ' Applies the same Off-to-False rule as the server function limit, here to
                        ' the public user.
                        If source.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If source.PublicUserSetting.FunctionLimit.EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If source.PublicUserSetting.FunctionLimit.EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                        ' Print permissions come from the three print-related limits, with All
                        ' taking priority over BlackOnly. Any All enables both colour and
                        ' black-and-white; otherwise any BlackOnly enables black-and-white only;
                        ' otherwise both are off. For example, Print2 = BlackOnly with Copy2 = All
                        ' enables both, while Print2 = BlackOnly with the other two Off enables
                        ' black-and-white only. The scan and fax send limits play no part here.
                        If source.PublicUserSetting.FunctionLimit.EnablePrint2 = "All" OrElse _
                            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All" OrElse _
                            source.PublicUserSetting.FunctionLimit.EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf source.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly" OrElse _
                            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly" OrElse _
                            source.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' Colour send is turned off only when both scan and fax send are Off. For
                        ' example, scan Off with fax send All still allows colour send.
                        If source.PublicUserSetting.FunctionLimit.EnableScan2 = "Off" AndAlso _
                            source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
        End With

        ' Returns the same object that was written into dest.
        Return dest
    End Function

    ''' <summary>
    ''' Creates a new V34 domain entry and copies its index, entry and domain name unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As Src.Parameter.CActiveDirectoryDomainInfo) As Dst.Parameter.CActiveDirectoryDomainInfo
        Dim dest As Dst.Parameter.CActiveDirectoryDomainInfo = New Dst.Parameter.CActiveDirectoryDomainInfo()

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
End Class
End Namespace
