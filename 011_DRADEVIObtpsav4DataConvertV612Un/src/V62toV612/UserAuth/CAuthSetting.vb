' Converts V62 authentication settings into a V612 CAuthSetting field by field. The target is
' created when the caller passes Nothing and is both returned and handed back through the ByRef
' dest. A few values are rewritten rather than copied. A "DeviceAndServer" auth type becomes the
' source's default auth type. Five server function-limit booleans are decided by their "2" string
' counterparts, overriding the plain copies. A "UserSelect" track type is resolved by IsNeedTrack.
' ConvertList converts one Active Directory domain entry and is called once per list item.
Namespace V62toV612.UserAuth
''' <summary>
''' Convert CAuthSetting from 62 object to 612 Object
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' Convert from V62 item to V612 item, if dest item is null, create new
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="IsNeedTrack"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV612.Device.UserAuth.CAuthSetting
        ' Index is used only by the Active Directory domain loop below.
        Dim Index As Integer = 0
        ' Because dest is ByRef, a caller passing a variable holding Nothing gets the new object
        ' back in that variable as well as in the return value.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.CAuthSetting
        End If
        With dest
            ' The nested parts of dest (CommonMode, AuthMode, TrackMode, PublicUserSetting and
            ' their children) are written without being created. They must already exist in the
            ' dest object, which a new CAuthSetting has to construct itself.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' A source auth type of exactly "DeviceAndServer" is replaced by whatever
                ' DefaultAuthType holds. Every other value, empty included, is copied as is.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' senario: save data from v6.2 web service, v6.0.1 UI will show "Off" for this radio
                    ' Lost DeviceAndServer value, should set Device only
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
                    ' The list is always replaced, so entries already in a reused dest are
                    ' dropped, not merged. An empty source list gives an empty list.
                    .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Entries are converted one by one through ConvertList and keep their source
                    ' order.
                    For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Index)))
                    Next
                    With .FunctionLimit
                        ' The print, scan, print-send, copy and fax-send values copied here are
                        ' overwritten by the "2" string checks below, so only those later values
                        ' survive.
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

                        ' Inside this block the leading dot refers to the source limit, so the
                        ' destination is named in full. Each "2" field equal to "Off" gives False,
                        ' and any other value, including an empty or missing string, gives True.
                        ' For example, EnablePrint2 "Off" with source IsEnablePrint True ends as
                        ' IsEnablePrint False.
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

            With .TrackMode
                ' The source type is copied first and then inspected on dest, so only the
                ' "UserSelect" case is rewritten.
                .TrackType = source.TrackMode.TrackType
                ' "UserSelect" has to become a fixed type. IsNeedTrack True gives
                ' "OnWithUserAuthentication" and False gives "None". CConvertDevice supplies the
                ' app option's bulk-function flag here.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            ' The public user setting is copied straight across with no value rewriting.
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
                ' Unlike the server function limit above, these Enable values are copied directly
                ' with no "Off" translation.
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
        ' The returned object is the same instance now referenced by dest.
        Return dest
    End Function
    ''' <summary>
    ''' Convert from V62 list item to V612 list item
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' A new entry is built on every call, so the V612 list never shares objects with the V62
        ' list.
        Dim Result As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With Result
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return Result
    End Function


End Class
End Namespace
