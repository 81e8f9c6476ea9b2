' Converts the V41 user-authentication settings into the V51 model. ConvertItem fills an existing
' or new V51 CAuthSetting with the common mode, the authentication mode and its server settings,
' the track mode and the public user settings. It calls ConvertList once per Active Directory
' domain entry. Most fields are copied unchanged. The V51 string fields such as EnablePrint2 and
' EnableScan2 are derived from V41 booleans. For the server function limits they are "All" or
' "Off". For the public user they are "All", "BlackOnly" or "Off", and the color and
' black-and-white permissions also count.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V41tov51.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef, so passing Nothing makes the method create a V51 object and store it in the
    ''' caller's variable as well as return it. Nested V51 sub-objects such as CommonMode, AuthMode,
    ''' ServerSetting and FunctionLimit are written through and not created, so they must already
    ''' exist on dest. Every nested source object is read without a Nothing check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V41.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As V51.Device.UserAuth.CAuthSetting) As V51.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New V51.Device.UserAuth.CAuthSetting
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
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced with a new one before filling, so entries
                    ' already on dest are dropped rather than duplicated when the same object is
                    ' converted again.
                    .ActiveDirectoryDomainInfoList = New V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                    ' Each source entry becomes a new V51 entry through ConvertList, kept in
                    ' source order. An empty source list leaves the new list empty.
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
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        ' For the authentication server, each string follows only its own V41
                        ' boolean: True gives "All" and False gives "Off", so "BlackOnly" is never
                        ' produced here. Box, USB, browser and the other flags have no matching
                        ' string and are only copied.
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
                End With
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            ' The public user fields, including the password and the OverWritePassword flag, are
            ' copied unchanged.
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
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    ' Print combines the function flag with the print permissions. If the function
                    ' is off, the result is "Off". Otherwise it is "All" when color print is
                    ' allowed, "BlackOnly" when only black-and-white print is allowed, and "Off"
                    ' when neither is. For example, IsEnablePrint True, ColorPrint.IsPrint False
                    ' and BwPrint.IsPrint True give "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send reads the same ColorPrint and BwPrint permissions as print, so
                    ' when both function flags are True the two strings are equal.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan reads only ColorSend. With scanning enabled, the result is "All" when
                    ' color send is allowed and "BlackOnly" otherwise, so it is never "Off" while
                    ' IsEnableScan is True.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy uses the print permissions, not the send ones, with the same three-way
                    ' choice as print.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the same rule as scan. When enabled, it is "All" if
                    ' ColorSend.IsSend is True and "BlackOnly" otherwise; when disabled, it is
                    ' "Off".
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
                ' The limits are copied after the strings above are derived. The derivation reads
                ' the source ColorPrint, BwPrint and ColorSend, not these copied values, so this
                ' order does not change the result.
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
            End With
        End With
        Return dest
    End Function
    '------------------------------------------------------------------------------
    '  ConvertList
    ' <summary>
    '	Supported convert list of ActiveDirectoryDomainInfo 
    ' </summary>
    ' <returns>Copy information</returns>
    '------------------------------------------------------------------------------

    Public Shared Function ConvertList(ByVal source As V41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Creates a new V51 entry on every call and copies index, entry and domain name unchanged.
        ' source is read without a check, so it must not be Nothing.
        Dim ItemDest As New V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With ItemDest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return ItemDest
    End Function

End Class
End Namespace
