' Converts V61 user authentication settings into the V72 form. ConvertItem fills a caller-supplied
' or newly created V72 setting section by section: common mode, auth mode with its server setting
' and function limits, track mode and public user. Most values are copied unchanged. It rewrites
' an auth type of "DeviceAndServer", the five text-based server function limits, and a
' "UserSelect" track type. ConvertList turns one Active Directory domain entry into its V72 form,
' and ConvertItem calls it once per list element.
Namespace V61toV72.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' IsNeedTrack matters only when the source track type is "UserSelect"; the device
        ''' converter passes the BulkFunctionConvertUserSelect app option here. Every source section
        ''' read below must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV72.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV72.Device.UserAuth.CAuthSetting
            Dim wItem As DataObjectV72.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' Because dest is ByRef, a newly created object also reaches the caller's variable; an
            ' existing dest is updated in place.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CAuthSetting()
            End If

            wItem = dest


            With wItem.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With wItem.AuthMode
                ' A "DeviceAndServer" auth type is replaced by the source's DefaultAuthType, and
                ' any other value is copied as is.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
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
                    ' The domain list is always replaced by a new list, so entries already in dest
                    ' are dropped; each source entry is converted by ConvertList and appended in
                    ' source order.
                    .ActiveDirectoryDomainInfoList = New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next

                    With .FunctionLimit
                        ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                        ' IsEnableFaxSend are copied here but then overwritten just below from the
                        ' source's text fields, so only the later values survive.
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
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                        ' This With targets the source, so dest is named in full; dest and wItem
                        ' are the same object. Each text field maps "Off" to False and any other
                        ' value, including an empty string or Nothing, to True. For example,
                        ' EnablePrint2 "Off" with IsEnablePrint True gives False, and EnablePrint2
                        ' "On" with IsEnablePrint False gives True.
                        With source.AuthMode.ServerSetting.FunctionLimit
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
            End With

            With wItem.TrackMode
                ' The track type is copied first, and then only "UserSelect" is rewritten: to
                ' "OnWithUserAuthentication" when IsNeedTrack is True, otherwise to "None". All
                ' other types pass through unchanged.
                .TrackType = source.TrackMode.TrackType

                If .TrackType = "UserSelect" Then

                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If

                End If

            End With

            ' The public user section is copied field by field, including the password value and
            ' the print limits, with no mapping of values.
            With wItem.PublicUserSetting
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

                    ' Unlike the server function limits above, these Enable values are copied
                    ' directly with no "Off" mapping.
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
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload


                End With

            End With

            ' Clears only the local alias; the returned dest keeps every value written above.
            wItem = Nothing

            Return dest
        End Function




        ''' <summary>
        ''' Builds a new V72 entry from the Index, Entry and ActiveDirectoryDomain values of a
        ''' single source item; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim wItem As New DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            wItem.Index = source.Index
            wItem.Entry = source.Entry
            wItem.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return wItem
        End Function

    End Class
End Namespace
