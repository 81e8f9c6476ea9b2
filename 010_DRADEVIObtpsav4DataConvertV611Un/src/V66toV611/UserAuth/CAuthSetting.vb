' Converts a 6.6 user-authentication setting into the 6.11 model. ConvertItem fills a given or
' newly created destination section by section: common mode, auth mode with its server settings,
' tracking mode, then public-user settings. It calls ConvertList once per Active Directory domain
' entry. Two values are remapped rather than copied: a "DeviceAndServer" auth type becomes the
' source's default type, and a "UserSelect" tracking type becomes "OnWithUserAuthentication" or
' "None" by IsNeedTrack. Five server function-limit flags are copied, then overwritten from their
' "Off" string counterparts.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V66toV611.UserAuth

Imports NewAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting
Imports OldAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting
Imports OldAuthCommonMode = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CCommonMode

Namespace V66toV611.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem _
             (ByVal source As OldAuthSetting _
             , ByRef dest As NewAuthSetting _
             , ByVal IsNeedTrack As Boolean
             ) As NewAuthSetting

            ' Loop index for the Active Directory domain list below.
            Dim i As Integer = 0

            ' dest is ByRef, so a newly created setting also reaches the caller; CConvertDevice
            ' passes Nothing here and uses the returned object.
            If dest Is Nothing Then
                dest = New NewAuthSetting
            End If

            With dest

                '★Common Function Available
                With .CommonMode

                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                End With

                With .AuthMode

                    ' The 6.11 setting keeps a single auth type: when the source says
                    ' "DeviceAndServer", the source's DefaultAuthType is stored instead; any other
                    ' AuthType passes through unchanged.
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

                        ' A fresh list replaces any existing one; entries are converted one by one
                        ' in source order, and an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit

                            ' Print, Scan, PrintSend, Copy and FaxSend set here are overwritten by
                            ' the string checks below, so only the later values reach the result.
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

                            ' Inside this With the leading dot means the source's FunctionLimit,
                            ' which is why dest is written by its full path; for example
                            ' EnablePrint2 "Off" gives IsEnablePrint False, while "On" or any
                            ' other value gives True.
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

                ' TrackType is copied first and then inspected on dest, so only the remapped
                ' "UserSelect" case differs from the source.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' With IsNeedTrack True, "UserSelect" becomes "OnWithUserAuthentication"; with
                    ' False it becomes "None"; every other tracking type is kept as copied.
                    If .TrackType = "UserSelect" Then
                        '設定が無い場合、旧プラグインの設定から移行する
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If


                End With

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

                    '--total print
                    With .TotalPrint

                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

                    End With

                    '--b&w print
                    With .BwPrint


                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit


                    End With

                    '--color print
                    With .ColorPrint

                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    '--color send
                    With .ColorSend

                        ' Only IsSend is carried over for color send.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend

                    End With

                    ' Unlike the server-side limits above, the public user's Enable values are
                    ' copied directly with no "Off" to Boolean mapping.
                    With .FunctionLimit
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

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts one Active Directory domain entry into a new 6.11 object, copying Index, Entry
        ''' and the domain name; ConvertItem calls it once per list element.
        ''' </summary>
        Public Shared Function ConvertList _
            (ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As CActiveDirectoryDomainInfo

            Dim outDest As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With outDest

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return outDest

        End Function

    End Class
End Namespace
