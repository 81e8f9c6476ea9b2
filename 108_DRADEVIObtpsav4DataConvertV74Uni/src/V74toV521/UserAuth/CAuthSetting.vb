' Copies a V74 user authentication setting into the V521 model. ConvertItem walks the common mode,
' the authentication mode with its server setting and function limits, the track mode and the
' public user account, copying each value. ConvertList converts one Active Directory domain entry,
' and ConvertItem calls it once per entry. Two kinds of value are not copied as they are: the auth
' type DeviceAndExtServer becomes Device, and the server function limits are derived from the V74
' string settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V74toV521.UserAuth
Public Class CAuthSetting

#Region " Convert DataObject "

    ''' <summary>
    ''' dest is ByRef. When it is Nothing, a new setting is created and handed back to the caller;
    ''' otherwise the existing object is filled in place, and members not written here keep their
    ''' earlier values. Every nested part of source is read without a Nothing check, so each must
    ''' exist.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) As DataObjectV521.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0

        If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.CAuthSetting()
        With dest

            ' Authentication Setting for V74 only
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' Authentication & Volume Setting
            With .AuthMode
                'AuthType value DeviceAndExtServer convert to Device
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    ' Only DeviceAndExtServer is remapped, to Device; DeviceAndServer and every
                    ' other type pass through unchanged.
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                ' These flags are copied straight from V74; AuthType is the only value in this
                ' block that gets a mapping.
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' Server Setting
                With .ServerSetting
                    ' Directory and domain names are copied without checks, so an empty or Nothing
                    ' source value stays that way in V521.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext

                    ' Sprint 2685 - v212
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    ' ActiveDirectory Information
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced with a new one instead of being appended to, so
                    ' a reused dest does not pile up entries. Entries are converted in source
                    ' index order.
                    .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                        .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    With .FunctionLimit
                        ' These boolean copies for print, scan, print-send, copy and fax-send are
                        ' only provisional. The block below overwrites all five from the V74
                        ' string settings, so changing them here has no effect.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

                        ' The remaining limits have no string form in V74 and keep exactly these
                        ' copied values.
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Each V74 string setting becomes a boolean: a value equal to "Off"
                            ' gives False, and any other value gives True, so "BlackOnly" enables
                            ' the function. VB string = treats Nothing as an empty string, so a
                            ' missing value also gives True.
                            If "Off" = .EnablePrint2 Then
                                ' dest is named in full because the enclosing With now points at
                                ' the source limits.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If "Off" = .EnablePrintSend2 Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If "Off" = .EnableCopy2 Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If "Off" = .EnableScan2 Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If "Off" = .EnableFaxSend2 Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With

                    End With

                End With 'End Server Setting

            End With ' End Authentication & Volume Setting

            ' Track Control
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Public Account
            With .PublicUserSetting
                ' The public account identity, password and track values are copied without any
                ' check or mapping.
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

                ' Each print quota copies its limit and its on flag; BwPrint and ColorPrint also
                ' copy whether printing is allowed at all.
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
                    ' ColorSend carries only whether sending in color is permitted; it has no
                    ' limit.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit

                    ' Unlike the server limits above, these public user limits are copied directly
                    ' from V74, with no Off-to-boolean mapping.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                End With
            End With

        End With

        ' This is the same object as the ByRef dest, so the caller's variable and the return value
        ' refer to one setting.
        Return dest
    End Function

    ''' <summary>
    ''' Copies Index, Entry and ActiveDirectoryDomain into a fresh V521 entry. The source entry is
    ''' left untouched, and no entries are shared between the two lists.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return dest
    End Function
#End Region

End Class
End Namespace
