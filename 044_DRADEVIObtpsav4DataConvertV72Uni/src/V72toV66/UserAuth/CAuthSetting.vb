' Converts the V72 user-authentication settings to the V66 model, copying most fields one to one
' and mapping the few values whose meaning differs. ConvertItem walks the setting top-down: first
' the common mode, then the authentication mode with its server settings and Active Directory
' domain list, then the track mode, and finally the public user's settings and limits. The Active
' Directory entries go through ConvertList one at a time. Apart from the source, the only input is
' IsNeedTrack, which decides only how a "UserSelect" track type is resolved.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device

Namespace V72toV66.UserAuth

    ''' <summary>
    ''' —pŽÒ”FØÝ’è‚ÌŒÄ‚Ño‚µ
    ''' </summary>
    Public Class CAuthSetting



#Region "#AuthSetting - Convert"
        '----------------------------------------
        ' Description   : ŒÄ‚Ño‚µŒ³‚Ì‚Uƒf[ƒ^ƒR[ƒh‚ðˆø”‚Ì‚Qƒf[ƒ^‚ÉƒRƒs[
        ' Argument      : AuthSetting
        ' Returns       : ‚Ü‚Æ‚ß‚ÄŒÄ‚Ño‚µŒ³‚Ì‚Qƒf[ƒ^
        '----------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV66.Device.UserAuth.CAuthSetting

            Dim i As Integer

            ' A Nothing dest is replaced by a new object, which the caller's variable also
            ' receives through ByRef; an existing dest is updated in place. source and every
            ' nested object it reads must be non-null. The destination's nested objects are
            ' written into rather than created, so they must already exist.
            If IsNothing(dest) Then
                dest = New DataObjectV66.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' 2  Common
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' 1  Auth
                With .AuthMode
                    ' Only "DeviceAndExtServer" changes value, becoming "Device".
                    ' "DeviceAndServer" and every other type are copied as they are. Example:
                    ' "DeviceAndExtServer" gives "Device", while "DeviceAndServer" stays
                    ' "DeviceAndServer".
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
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

                    ' 3  Server
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' 2  ActuveDomainList
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced by a new list, never merged, so an existing
                        ' dest loses any earlier entries. Source entries are converted one by one
                        ' in index order, and an empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit
                            ' The Print, Scan, PrintSend, Copy and FaxSend values copied here are
                            ' overwritten by the string-based block that follows; the other flags
                            ' keep these copied values.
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

                        End With

                        ' The V72 string limits decide five V66 booleans: "Off" gives False, and
                        ' any other value, Nothing included (VB's = treats it as an empty string),
                        ' gives True. Example: EnablePrint2 "BlackOnly" sets IsEnablePrint True
                        ' even if the copied flag was False. This block must stay after the copies
                        ' above, or those copies would win. Inside this With the destination has
                        ' to be named in full.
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


                ' 2 Track
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The test reads the destination value just written, so the copy must come
                    ' first. Only "UserSelect" is resolved: IsNeedTrack True gives
                    ' "OnWithUserAuthentication", False gives "None", and any other type is kept.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                With .PublicUserSetting

                    '2 User  
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    ' The public user's password and its overwrite flag are carried over
                    ' unchanged.
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    ' The total, black-and-white and colour print limits are copied field for
                    ' field, with no range check.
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

                    ' Of the colour send settings, only IsSend is copied.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend


                    ' All function limits of the public user come from
                    ' PublicUserSetting.FunctionLimit.
                    With .FunctionLimit
                        ' Unlike the server-side limits above, these values are copied as they
                        ' are, without turning "Off" into a boolean.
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


#End Region

#Region "#ActiveDirectoryDomain"
        '----------------------------------------
        ' Description   : ˆ—‚µ‚Ü‚¹‚ñ
        ' Argument      : source (ActiveDirectoryDomainInfoList)
        ' Returns       : dest   (ActiveDirectoryDomainInfoList)
        '----------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Always returns a new V66 entry holding the index, entry value and domain name of one
            ' V72 domain entry; source must be non-null.
            Dim dest As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            dest.Index = source.Index
            dest.Entry = source.Entry
            dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return dest
        End Function
#End Region

    End Class

End Namespace
