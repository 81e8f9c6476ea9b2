' Converts the V71 user-authentication settings into a V70 CAuthSetting. ConvertItem fills a
' passed-in or new destination section by section: common mode, authentication mode with its
' server settings, track mode and public user. It calls ConvertList for each Active Directory
' domain entry. Most fields are copied unchanged. The exceptions are the authentication type, the
' five server-side function limits taken from the V71 string fields, and the UserSelect track
' type, which is resolved with IsNeedTrack.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Namespace V71toV70.UserAuth
    ''' <summary>
    ''' Converts the user authentication, tracking and public-user settings from V71 to V70.
    ''' </summary>
    Public Class CAuthSetting

#Region "ConvertItem"
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV70.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV70.Device.UserAuth.CAuthSetting
            ' iCount serves as the index into the Active Directory domain list below.
            Dim iCount As Integer = 0
            ' dest is ByRef, so a newly created object is also handed back to the caller's
            ' variable; the device converter passes Nothing and uses the return value.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' The nested sections are filled in place on the objects dest already holds; only
                ' the Active Directory domain list is replaced.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode

                    ' Only the external-server variant is changed, narrowed to "Device";
                    ' "DeviceAndServer" and every other value, Nothing included, are copied as
                    ' they are.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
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
                        ' The V70 domain list is replaced by a new one and filled in source index
                        ' order, one converted entry per V71 entry; an empty source list leaves it
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCount)))
                        Next

                        With .FunctionLimit
                            ' The boolean copies for print, scan, print-send, copy and fax-send
                            ' are provisional: the block below overwrites them from the V71 string
                            ' fields, so moving that block earlier would change the result.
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

                            ' Inside this With the target is the source FunctionLimit, so the
                            ' destination has to be written through the full dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only "Off" disables, and any other string, Nothing included,
                                ' enables. IsEnablePrint True with EnablePrint2 "Off" ends as
                                ' False, while IsEnableCopy False with EnableCopy2 "On" ends as
                                ' True.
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
                    ' The V71 track type is copied first, and only "UserSelect" is then rewritten;
                    ' every other type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then

                        ' IsNeedTrack comes from the BulkFunctionConvertUserSelect option in
                        ' CConvertDevice.DataDatatoV70. True gives "OnWithUserAuthentication" and
                        ' False gives "None".
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If
                End With


                With .PublicUserSetting
                    ' The public user is copied field by field with no value conversion, including
                    ' its password and track identifiers.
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
                    ' Each of the total, black-and-white and colour print limits is copied as a
                    ' limit value plus its on flag; the black-and-white and colour limits also
                    ' carry their print permission.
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
                    ' Only the IsSend flag of ColorSend is carried over.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    ' Unlike the server-side limits, the public user's limits are assigned
                    ' straight across, with no "Off" test or boolean conversion.
                    With .FunctionLimit
                        ' The public user's print, scan, print-send, copy and fax-send values and
                        ' the remaining flags come from PublicUserSetting.FunctionLimit.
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

            ' The object held in dest is returned, so the return value and the ByRef argument
            ' refer to one instance.
            Return dest

        End Function
#End Region

#Region "ConvertList"
        Public Shared Function ConvertList(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call builds a new V70 entry, copying the index, entry and domain name;
            ' ConvertItem adds it to the replaced domain list.
            Dim _ActiveDirectoryDomainInfo As New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With _ActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return _ActiveDirectoryDomainInfo
        End Function
#End Region

    End Class

End Namespace
