' Converts a V52 authentication setting into the V74 form, filling the destination passed in or a
' new one, section by section: common mode, auth mode with its server settings, track mode and the
' public-user setting. Most fields are copied as they are, with three exceptions. A
' "DeviceAndServer" auth type is replaced by the source's default auth type. A "UserSelect" track
' type is resolved by the IsNeedTrack flag. Five server function-limit flags are first copied and
' then overwritten from string fields that compare against "Off". ConvertList copies a single
' Active Directory domain entry and is called once per entry of the server's domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Imports SourceConfigure = DRADEVIO.bt.psa.v4.DataObjectV52
Imports SourceConfigureParameter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DestinationConfigure = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V52toV74.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        '''                       AuthSettingData CAuthSetting
        ''' </summary>
        ''' <param name="source">SourceConfigure.Device.UserAuth.CAuthSetting</param>
        ''' <param name="dest">DestinationConfigure.Device.UserAuth.CAuthSetting</param>
        ''' <param name="IsNeedTrack">bool</param>
        ''' <returns>DestinationConfigure.Device.UserAuth.CAuthSetting</returns>
        Public Shared Function ConvertItem(ByVal source As SourceConfigure.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DestinationConfigure.Device.UserAuth.CAuthSetting _
                                           , ByVal IsNeedTrack As Boolean) As DestinationConfigure.Device.UserAuth.CAuthSetting

            ' Loop counter for copying the Active Directory domain list.
            Dim idx As Integer = 0

            ' dest is ByRef, so a caller passing a Nothing variable receives the new setting in it
            ' as well as through the return value; CConvertDevice always passes Nothing here.
            If dest Is Nothing Then
                dest = New DestinationConfigure.Device.UserAuth.CAuthSetting
            End If
            ' objAuthSetting and dest are the same object; later code writes through either name.
            Dim objAuthSetting As DestinationConfigure.Device.UserAuth.CAuthSetting = dest

            '''''''''''''''''''''''''''''''''''''''''''''''''''
            'CommonMode
            With objAuthSetting.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            'AuthMode
            With objAuthSetting.AuthMode

                ' "DeviceAndServer" is not carried into the destination; the source's
                ' DefaultAuthType takes its place. For example, AuthType "DeviceAndServer" with
                ' DefaultAuthType X yields X, while any other AuthType is copied unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' Inside this nested With, a leading dot refers to the destination's
                ' ServerSetting, not to AuthMode.
                With .ServerSetting

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '旧機種データは無いので初期化してからコレクションをコピーする
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    ' The list was just replaced with a new empty one, so any entries the
                    ' destination held are dropped. Each source entry becomes a new V74 entry in
                    ' the same order, and an empty source list leaves the destination list empty.
                    For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        '構造体とかが簡略されていればリスト一つ一つコピー 
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                    Next

                    ' FunctionLimit 
                    With .FunctionLimit
                        ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                        ' IsEnableFaxSend copied here are overwritten by the string checks below;
                        ' only the other seven flags keep these copied values.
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
                    End With

                    ' Within this block a leading dot refers to the source limits, so the
                    ' destination has to be reached explicitly through dest, which is the same
                    ' object as objAuthSetting.
                    With source.AuthMode.ServerSetting.FunctionLimit

                        ' Only the exact string "Off" turns a function off; any other value, such
                        ' as "On" or Nothing, turns it on. The order matters because these checks
                        ' must run after the boolean copies above to take effect.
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

            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            'TrackMode
            With objAuthSetting.TrackMode
                ' The source value is copied first and then checked on the destination, so every
                ' track type except "UserSelect" passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                ' "UserSelect" is resolved from the caller's flag: IsNeedTrack True gives
                ' "OnWithUserAuthentication", False gives "None".
                If .TrackType = "UserSelect" Then
                    If (IsNeedTrack) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If

                End If

            End With

            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            'PublicUserSetting

            With objAuthSetting.PublicUserSetting
                ' Public-user identity, password and track fields are copied as they are, with no
                ' translation of the track type the way TrackMode is translated.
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

                ' The print and send limit objects are filled in place, so the destination's
                ' PublicUserSetting must already provide TotalPrint, BwPrint, ColorPrint and
                ' ColorSend.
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

                ' 別構造体なので、個々にコピーする 
                With .FunctionLimit
                    ' Unlike the server-setting limits, the public-user Enable* values are copied
                    ' as they are, with no "Off" translation into booleans.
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

            Return dest

        End Function

        ''' <summary>
        ''' Creates one new V74 domain-info entry with the source's index, entry and domain copied
        ''' unchanged; the source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SourceConfigureParameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

            Return New CActiveDirectoryDomainInfo() With {.Index = source.Index, _
                                                          .Entry = source.Entry, _
                                                          .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

        End Function


    End Class
End Namespace
