' Converts the user-authentication settings from the 5.1.1s model to the 5.0 model. ConvertItem
' copies the common, authentication-mode, tracking and public-user settings field by field, and
' uses ConvertList for each Active Directory domain entry. It also derives the string-valued *2
' function limits of the 5.0 model. These come from the boolean limits and, for the public user,
' from the color and black-and-white permissions. Sub-objects of dest are written in place, so
' dest must already hold them.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.Common

Namespace V511stoV50.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest from source and returns it. When dest is Nothing a new object is created, and
    ''' because dest is ByRef the caller's variable receives it too. Every source sub-object is read
    ''' without a check, so none may be Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) _
                                       As DataObjectV50.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.CAuthSetting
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
                    ' The domain list is always rebuilt, and entries already in dest are
                    ' discarded. Each source entry, by position i, is converted by ConvertList and
                    ' appended, so two source domains give two new entries in the same order.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    ' The boolean function limits are copied unchanged before the *2 strings are
                    ' derived from them, so both forms end up in dest.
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

                        'copy2
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'scan2
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'print send2
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'Fax send2
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        'print2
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
                ' The public user's identity, password and tracking fields are copied as they are.
                ' OverWritePassword is copied alongside Password and is not acted on here.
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

                .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

                ' The black-and-white and color print permissions copied here are also read below
                ' to derive the *2 print, print-send and copy values.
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
                ' Apart from the function limits, ColorSend.IsSend is the only input that decides
                ' the scan and fax-send *2 values.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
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

                    'Print 2
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        'Print jobs of all color jobs can be performed.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    'Print Send 2
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    'Scan 2
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    'Copy 2
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'Fax send 2
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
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

#Region "Unsupported Function"

    ''' <summary>
    ''' Converts a single domain entry: a new 5.0 object receives Index, Entry and the domain name
    ''' unchanged. ConvertItem calls it once for each element of the source list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
