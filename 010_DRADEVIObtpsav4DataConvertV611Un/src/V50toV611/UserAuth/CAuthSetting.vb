' Converts a V50 user-authentication setting to V611. ConvertItem copies the common, auth-mode,
' server, track and public-user blocks into the destination's existing sub-objects. It also
' rebuilds the Active Directory domain list, one entry at a time, through ConvertList. For the
' public user, the three-state function limits ("All", "BlackOnly", "Off") are worked out from V50
' boolean permissions. The server-side three-state limits are copied as they stand.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V50toV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V50toV611.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As V50.Device.UserAuth.CAuthSetting, ByRef dest As V611.Device.UserAuth.CAuthSetting) As V611.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        ' Because dest is ByRef, a newly created setting is also written back to the caller's
        ' variable; DataDatatoV611 relies on this by passing Nothing.
        If dest Is Nothing Then dest = New V611.Device.UserAuth.CAuthSetting()
        With dest
            ''CSetComonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '' CSetAuthMode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ''Server Setting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced with a new list, and each source entry becomes a
                    ' new V611 object in the same order. An empty source list leaves it empty, but
                    ' a Nothing source list would fail at Count.
                    .ActiveDirectoryDomainInfoList = New V611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next i
                    ''Funciton limit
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
                        ' These three-state server values are copied straight from V50, unlike the
                        ' public-user equivalents below, which are computed from boolean flags.
                        .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                        .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                        .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                        .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                        .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                        .EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload
                        .EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload
                    End With
                End With
            End With

            ''CSetTrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ''CSetPublicUserSetting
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

                ''TotalPrint
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                ''BwPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                '' ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ''ColorSend
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                ''Funtion limit
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    ' The public-user block maps the file upload and download flags to the
                    ' IsEnable-prefixed V611 names, while the server block above uses the
                    ' Enable-prefixed names.
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    ' Print rule: when print is allowed, colour permission wins over
                    ' black-and-white. For example, IsEnablePrint True with ColorPrint.IsPrint
                    ' False and BwPrint.IsPrint True gives "BlackOnly". Both True gives "All", and
                    ' print disallowed gives "Off" whatever the colour flags are.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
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
                    ' Print-send follows the print rule and uses the print colour flags, not
                    ' ColorSend.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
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
                    ' Scan depends on ColorSend only, so an allowed scan is never "Off". For
                    ' example, IsEnableScan True with ColorSend.IsSend False gives "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy uses the same colour-then-black-and-white precedence as print.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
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
                    ' Fax send follows the scan rule: "All" when colour send is allowed, otherwise
                    ' "BlackOnly", and "Off" only when fax send is disallowed.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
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
    ''' Converts a single domain entry into a new V611 object each call, copying its index, entry
    ''' and domain name; the source object is only read.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim detItem As V611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New V611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With detItem
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return detItem
    End Function
End Class
End Namespace
