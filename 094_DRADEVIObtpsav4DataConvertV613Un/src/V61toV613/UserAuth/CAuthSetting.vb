' Converts the V61 user-authentication setting into the V613 model. ConvertItem fills a
' destination setting block by block, creating one if the caller passes Nothing: common mode,
' authentication mode with server settings and function limits, track mode, and public-user
' settings. Two values are normalised on the way. A combined device-and-server auth type is
' reduced to its default type, and a user-selectable track type is resolved to a fixed one using
' the caller's flag. ConvertList produces one new V613 Active Directory domain entry from a V61
' entry and is called once per list item.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V61toV613.Common

Namespace V61toV613.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source">DataObjectV61.Device.UserAuth.CAuthSetting</param>
        ''' <param name="dest">DataObjectV613.Device.UserAuth.CAuthSetting</param>
        ''' <param name="IsNeedTrack">Track mode used when the source track type is UserSelect</param>
        ''' <returns>DataObjectV613.Device.UserAuth.CAuthSetting</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV613.Device.UserAuth.CAuthSetting
            ' index is the loop variable for the domain list below.
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CAuthSetting
            End If
            ' d is only an alias of dest, and later code uses both names for the same object.
            ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and
            ' its limit objects are written in place on dest and must already exist.
            Dim d As DataObjectV613.Device.UserAuth.CAuthSetting = dest
            With d
                ' common refers to dest's existing CommonMode, so assignments through it change
                ' dest directly.
                Dim common As DataObjectV613.Device.UserAuth.Parameter.CCommonMode = .CommonMode
                common.LimitAction = source.CommonMode.LimitAction
                common.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                common.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With d.AuthMode
                ' V613 stores a single auth type here. When the source uses "DeviceAndServer",
                ' whatever its DefaultAuthType holds is stored instead; any other string is copied
                ' unchanged.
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
                    ' A new list replaces anything dest already held, so repeated conversion into
                    ' the same dest does not accumulate entries. Each source entry becomes one new
                    ' V613 item via ConvertList, in the same order.
                    .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    'Implement add some item.
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next index
                    With .FunctionLimit
                        ' All flags are first copied as booleans; the five for print, print-send,
                        ' copy, scan and fax-send are then overwritten by the block that follows.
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

                    ' The V61 string flags take precedence over the booleans copied above, so this
                    ' block must stay after them. Only the exact value "Off" gives False and any
                    ' other value gives True. For example, EnablePrint2 = "Off" with IsEnablePrint
                    ' = True in the source yields False.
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

            With d.TrackMode
                .TrackType = source.TrackMode.TrackType

                ' A UserSelect track type is resolved here: with IsNeedTrack True it becomes
                ' "OnWithUserAuthentication", otherwise "None". Every other track type passes
                ' through unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            With d.PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The public user's password is copied as stored, alongside the OverWritePassword
                ' value.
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

                ' Only the IsSend value is copied for the colour send block.
                With .ColorSend

                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' Unlike the server function limit above, these values are copied directly
                    ' with no "Off" mapping.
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
            Return dest
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="source">DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</param>
        ''' <returns>DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call returns a new object, so no source entry is shared with the V613 list.
            Dim itemNew As New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With itemNew
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return itemNew
        End Function

    End Class
End Namespace
