Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67

Namespace V67toV512s.UserAuth
''' <summary>
''' Converts authentication and account tracking settings from V67 to V512s, folding values that
''' V512s lacks into ones it has.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef and is created when Nothing. IsNeedTrack matters only when the source track
    ''' type is "UserSelect".
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V67.Device.UserAuth.CAuthSetting, ByRef dest As V512s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V512s.Device.UserAuth.CAuthSetting
        If dest Is Nothing Then
            dest = New V512s.Device.UserAuth.CAuthSetting
        End If

        With dest
            '********** Common mode **********
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                'Depends AuthType
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' The combined mode becomes the source's default type. For example,
                    ' "DeviceAndServer" with DefaultAuthType "Server" gives "Server".
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    ' "DeviceAndExtServer" always becomes "Device", whatever the default type is.
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                '********** Server setting of Auth mode**********
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces the one in dest. Index and order of the source entries
                    ' are kept.
                    .ActiveDirectoryDomainInfoList = New V512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For index As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next

                    '********** Function Limit**********
                    With .FunctionLimit
                        ' Print, Scan, PrintSend, Copy and FaxSend copied here are overwritten
                        ' below from the *2 values. So the block below must stay after this one.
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
                    End With

                    With source.AuthMode.ServerSetting.FunctionLimit


                        ' Only "Off" turns a function off. Any other value, such as "BlackOnly",
                        ' turns it on.
                        If .EnablePrint2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If .EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If .EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If .EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If .EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                    End With


                End With

            End With



            '********** Track Mode **********
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' "UserSelect" resolves from the bulk option. True gives
                ' "OnWithUserAuthentication", False gives "None". Other types pass through
                ' unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With


            '********** PublicUserSetting **********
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

                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    ' BwPrint.IsPrint and ColorPrint.IsPrint copied here are always overwritten
                    ' below by the three-level print rule.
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
                    ' IsSend is always overwritten below from EnableScan2 and EnableFaxSend2.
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
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                End With

                With source.PublicUserSetting.FunctionLimit
                    ' Same "Off" rule as for the server function limits. This must run before the
                    ' page-count mapping below, which reads the same *2 values.
                    If .EnablePrint2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                    End If

                    If .EnablePrintSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                    End If

                    If .EnableCopy2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                    End If

                    If .EnableScan2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                    End If

                    If .EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                    End If


                    'Function Limit Print render to Old Version (Through SGD).
                    '3 Enable number of pages with black and white copy and print out (B&W Copy and Prints)
                    '    3.1 Disable number of pages with black and white copy and print out
                    '    3.2 Enable number of pages with black and white copy and print out (Print of a full color is disabled)
                    '    3.3 Enable number of pages with black and white copy and print out (All are disabled)
                    '3 Enable number of pages with color copy and print out (Color and Fax(PC) Copies and Prints)
                    '    3.1 Disable number of pages with color copy and print out 
                    '    3.2 Enable number of pages with color copy and print out (Print of a full color is disabled)
                    '    3.3 Enable number of pages with color copy and print out (All are disabled)
                    If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                        'format to "3.1 Disable number of pages with black and white copy and print out"
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ' Checked only after no "All" was found, so "All" on any one function outranks
                    ' "BlackOnly" on another. For example, Print "BlackOnly" with Copy "All" keeps
                    ' color on.
                    ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                        'format to "3.2 Enable number of pages with black and white copy and print out (Print of a full color is disabled)"
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        'format to "3.3 Enable number of pages with black and white copy and print out (All are disabled)"
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        ' Reached when none of the three values is "All" or "BlackOnly", for
                        ' example all "Off". Any other value also lands here.
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If

                    'Function Limit Send Render to Old Version (Through SGD).
                    '3 Disable number of pages with color scanning and color FAX send
                    '    3.1 Enable number of pages with color scanning and color FAX send (Color Scanning and FAX Send are disabled)
                    '    3.2 Disable number of pages with color scanning and color FAX send (Color Scanning and FAX Send aren't disabled)
                    If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                        ' Color send stays on unless both scan and fax send are "Off". For
                        ' example, Scan "Off" with FaxSend "All" gives IsSend True.
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If


                End With
            End With

        End With

        ' The returned object is the same one now held in dest.
        Return dest
    End Function

    ''' <summary>
    ''' Copies one Active Directory domain entry into a new V512s object. Index is kept so the
    ''' numbering of entries is preserved.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim V512sObj As New V512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With V512sObj
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return V512sObj
    End Function
End Class
End Namespace
