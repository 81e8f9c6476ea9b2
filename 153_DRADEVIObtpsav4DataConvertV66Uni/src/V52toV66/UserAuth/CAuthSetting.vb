' Converts a V52 user-authentication setting into its V66 counterpart. ConvertItem walks the
' common mode, the auth mode with its server settings, the track mode and the public user block,
' copying most values unchanged. It rewrites three things: an auth type of DeviceAndServer, the
' server function limits that V52 also stores as On/Off strings, and a track type of UserSelect,
' which is resolved through the IsNeedTrack argument. Each Active Directory domain entry becomes a
' new V66 object through ConvertList. Source sub-objects are read without null checks, so all of
' them must be present.
Imports V52_CAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting
Imports V52_CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports V66_CAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting

Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter

Namespace V52toV66.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is filled in place when given, or created and handed back through the ByRef
        ''' parameter when Nothing; the return value is that same object. IsNeedTrack matters only
        ''' when the source track type is UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V52_CAuthSetting, ByRef dest As V66_CAuthSetting, ByVal IsNeedTrack As Boolean) As V66_CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New V66_CAuthSetting
            End If

            With dest
                ' Common mode values are written into the CommonMode object dest already holds.
                ' LimitAction and the two no-auth flags are copied unchanged.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    '2012/09/05 Add Start
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' A combined DeviceAndServer type is not written through; the source's
                        ' DefaultAuthType is used instead. For example, AuthType DeviceAndServer
                        ' with DefaultAuthType X ends up as X, while every other value is copied
                        ' as is.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    '2012/09/05 Add End
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' Server type and domain names are copied unchanged. They are read from
                    ' source.AuthMode.ServerSetting, which must exist.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always a new collection, so entries already in dest
                        ' are dropped. Each source entry is converted in index order.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        With .FunctionLimit
                            ' These boolean copies are a first pass. Print, print-send, copy, scan
                            ' and fax-send are overwritten below from the V52 string fields. Only
                            ' box, scan-to-USB, manual address input, auth device, mobile print,
                            ' USB read and web browser keep the values copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            '2011.06.20 Scan方法変更によるデータ移行対応追加 Start
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            '2011.06.20 Scan方法変更によるデータ移行対応追加 End 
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

                            '2011.01.18 V22対応 Start
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' A function is disabled only when its string equals "Off"; any
                                ' other value enables it. Because VB string equality treats
                                ' Nothing as an empty string, a missing value also gives True. For
                                ' example, EnablePrint2 "On" with a source IsEnablePrint of False
                                ' yields IsEnablePrint True.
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
                            '2011.01.18 V22対応 End
                        End With
                    End With

                End With

                With .TrackMode
                    ' The track type is copied first and then checked on dest, so only UserSelect
                    ' is rewritten and every other value passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    'V23の設定が不可
                    If .TrackType = "UserSelect" Then
                        ' With IsNeedTrack True, UserSelect becomes OnWithUserAuthentication; with
                        ' False it becomes None.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' The public user block is copied field for field, including the password and its
                ' overwrite flag, with no value changed.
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

                    ' Print limits and flags are copied into the nested objects dest already holds
                    ' rather than into new ones.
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

                    ' Unlike the server function limits above, the public user's Enable values are
                    ' copied as they are, with no On/Off translation.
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

                    End With

                End With

            End With


            ' The returned object is the same instance as dest, so callers may use either.
            Return dest
        End Function


        ''' <summary>
        ''' Converts a single Active Directory domain entry into a new V66 object on each call,
        ''' copying its index, entry and domain name.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V52_CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim _ActiveDirectoryDomainInfo As New CActiveDirectoryDomainInfo
            With _ActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return _ActiveDirectoryDomainInfo
        End Function

    End Class
End Namespace
