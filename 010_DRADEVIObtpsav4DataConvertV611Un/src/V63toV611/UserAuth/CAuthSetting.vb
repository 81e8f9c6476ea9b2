' Converts the V63 user-authentication settings into the V611 model. ConvertItem walks the common
' mode, then the authentication mode with its server settings and function limits, then the track
' mode and the public-user setting, copying most values as they are. ConvertList converts one
' Active Directory domain entry and is called once for each item of the domain list. Three places
' change values instead of copying them: a DeviceAndServer authentication type is replaced by the
' default type, five server function-limit flags are decided by their string counterparts, and a
' UserSelect track type is resolved from the IsNeedTrack argument.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4

#End Region

Namespace V63toV611.UserAuth
    Public Class CAuthSetting

#Region "Public Shared Convert OK"
        ''' <summary>
        ''' CAuthSetting.Convert
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV611.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' source is used without a Nothing check, so it and every nested object read below
            ' must be populated. dest, passed ByRef, is created when Nothing, is filled in place,
            ' and is the same object returned at the end.
            If dest Is Nothing Then dest = New DataObjectV611.Device.UserAuth.CAuthSetting

            With dest

                'Convert CAuthSetting.CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'Convert CAuthSetting.AuthMode
                With .AuthMode
                    ' A source AuthType of DeviceAndServer is not carried over; it is replaced by
                    ' whatever source.AuthMode.DefaultAuthType holds. Every other type is copied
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

                    'Convert CAuthSetting.AuthMode.ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list starts from a new empty list rather than being appended
                        ' to, so any entries already on dest are dropped. Each source entry is
                        ' converted through ConvertList, and source order is kept.
                        .ActiveDirectoryDomainInfoList = New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList((source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList)(i)))
                        Next i

                        'Convert CAuthSetting.AuthMode.ServerSetting.FunctionLimit
                        With .FunctionLimit
                            ' The Print, Scan, PrintSend, Copy and FaxSend booleans copied here
                            ' are overwritten by the string checks below; only the remaining flags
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
                            'Convert CAuthSetting.AuthMode.ServerSetting.FunctionLimit.EnablePrint2()
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' The string fields decide the final booleans: only the exact
                                ' value Off gives False, and anything else, including an empty
                                ' string or Nothing, gives True. For example, EnableCopy2 = "On"
                                ' with a source IsEnableCopy of False yields IsEnableCopy True.
                                ' Inside this With block the dot refers to the source, so the
                                ' destination is written through its full path.
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                'Convert CAuthSetting.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2()
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                'Convert CAuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy2()
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                'Convert CAuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan2()
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                'Convert CAuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2()
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With
                    End With
                End With

                'Convert CAuthSetting.TrackMode
                With .TrackMode
                    ' The source track type is copied first and checked afterwards. UserSelect is
                    ' resolved from IsNeedTrack, giving OnWithUserAuthentication when True and
                    ' None when False; every other type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                'Convert CAuthSetting.PublicUserSetting
                With .PublicUserSetting
                    ' The public user's fields, including the password and the OverWritePassword
                    ' flag, are copied verbatim. The V611 object's sub-objects for print limits,
                    ' color send and function limits are filled in place.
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

                    'Convert CAuthSetting.PublicUserSetting.TotalPrint
                    With .TotalPrint
                        ' Limit and its IsLimitOn switch are copied separately, so a limit value
                        ' is kept even when limiting is off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'Convert CAuthSetting.PublicUserSetting.BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Convert CAuthSetting.PublicUserSetting.ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'Convert CAuthSetting.PublicUserSetting.ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'Convert CAuthSetting.PublicUserSetting.FunctionLimit
                    With .FunctionLimit
                        ' Unlike the server function limits, the public user's Enable values are
                        ' copied directly, with no Off-string conversion.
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

#Region "Public Shared Function ConvertList - CActiveDirectoryDomainInfo"

        Public Shared Function ConvertList(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Returns a new V611 entry on each call, with Index, Entry and the domain name copied;
            ' ConvertItem adds one of these for each item in the source list.
            Dim dest As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
