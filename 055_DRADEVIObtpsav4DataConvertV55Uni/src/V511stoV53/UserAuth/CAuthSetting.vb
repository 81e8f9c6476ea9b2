' Converts the user-authentication settings from the V511s object model into V53. ConvertItem
' fills the V53 setting section by section: common mode, auth mode with its server settings, track
' mode, and the public-user setting. It copies most fields unchanged. It also derives the newer
' string limits (EnablePrint2, EnableScan2 and the rest) from older boolean flags. ConvertList
' converts one Active Directory domain entry and is called once per entry while ConvertItem
' rebuilds the domain list. Nested sections are updated in place on the destination rather than
' replaced.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace V511stoV53.UserAuth
Public Class CAuthSetting

#Region "AuthSetting"
    ''' <summary>
    ''' Because dest is ByRef, a setting created when dest is Nothing also reaches the caller's
    ''' variable. The source and every nested section it reads must be set.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
        End If

        With dest
            ' Administration
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' Authentication
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' Server Setting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new one, so entries already on dest
                    ' are dropped rather than merged. An empty source list leaves an empty V53
                    ' list.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                        ' Entries are added in source order, each as a new V53 object built by
                        ' ConvertList.
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next
                    
                     ' On the server side each string limit depends only on its own boolean: True
                     ' gives "All" and False gives "Off". There is no colour distinction here.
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

                        ' Example: IsEnableCopy True gives EnableCopy2 "All", and False gives
                        ' "Off". The four blocks below follow the same rule for scan, print-send,
                        ' fax-send and print.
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

            ' Device Track Setting
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Device Setting Items
            With .PublicUserSetting
                ' Administration
                .AuthNo = source.PublicUserSetting.AuthNo
                ' User name, password, overwrite flag and track fields are copied unchanged, with
                ' no checks or conversion.
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                ' Total Print
                With .TotalPrint
                    ' Each print limit and its on-switch are copied as-is. The numbers are not
                    ' compared with one another or with the function flags.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                ' Black
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ' Color
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' send 
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                ' Function Limit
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

                    ' Print, print-send and copy each combine the function flag with the colour
                    ' and black print permissions. Example: IsEnablePrint True, ColorPrint.IsPrint
                    ' False and BwPrint.IsPrint True give "BlackOnly". A disabled function gives
                    ' "Off" whatever the colour flags are.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' Colour is checked first, so when both colour and black printing are
                        ' allowed the result is "All". When the function is enabled but neither
                        ' IsPrint flag is True, EnablePrint2 is not assigned and keeps whatever
                        ' dest already held.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan depends on ColorSend.IsSend, not the print flags, and never leaves the
                    ' value unassigned. Example: IsEnableScan True and IsSend False give
                    ' "BlackOnly", since black-only is assumed whenever colour sending is off.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the same two-way rule as scan, keyed on ColorSend.IsSend.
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
    ''' Converts a single domain entry, not a list. It returns a new V53 object with Index, Entry
    ''' and the domain name copied unchanged, so the result never shares an object with the source.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With destList
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return destList

    End Function
#End Region

End Class
End Namespace
