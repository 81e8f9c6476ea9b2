' Converts a V65 authentication setting into V69 form. ConvertItem fills the caller's dest,
' creating it when dest is Nothing. It copies the common mode, the authentication mode with its
' server setting, the track mode and the public user setting, and it calls ConvertList once per
' Active Directory domain entry to rebuild that list. Three kinds of value are not copied
' straight: a "DeviceAndServer" auth type, five server function limits given as strings, and a
' "UserSelect" track type that the IsNeedTrack argument settles. Source objects are read without
' null checks, so every nested part must be set.
Namespace V65toV69.UserAuth
    Public Class CAuthSetting

#Region " Public Function "
        ''' <summary>
        ''' dest is ByRef. A Nothing dest is replaced by a new object that is returned to the
        ''' caller, and an existing dest is updated in place, keeping any members this method does
        ''' not set.
        ''' </summary>
        Public Shared Function ConvertItem _
(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting, _
ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting, _
ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting

            ' Loop index for the Active Directory domain list below.
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting
            End If

            ' Convert CAuthSetting
            Dim _dataObjectAS As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting
            _dataObjectAS = dest

            With _dataObjectAS
                ' Convert CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' Convert AuthMode
                With .AuthMode
                    ' for DeviceAndServer
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' When the V65 auth type is "DeviceAndServer", that value is not copied;
                        ' dest gets whatever the source's DefaultAuthType holds.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        ' Any other auth type is copied unchanged.
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' Convert ServerSetting
                    With .ServerSetting
                        ' Server type, domain names, NDS tree and context, and the password flag
                        ' are copied verbatim, and no domain value is checked here.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Convert Active Directory Domain Info List
                        .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list is replaced by a new one before filling, so a reused dest loses
                        ' its old entries rather than gaining duplicates. Each source entry
                        ' becomes a new V69 entry at the same index. An empty source list leaves
                        ' an empty list, since the loop from 0 to -1 runs no times.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        ' Convert FunctionLimit
                        With .FunctionLimit
                            ' These fourteen flags are copied first. The string checks below then
                            ' overwrite IsEnablePrint, IsEnableScan, IsEnablePrintSend,
                            ' IsEnableCopy and IsEnableFaxSend, so for those five the value copied
                            ' here has no effect on the result.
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

                            ' Each *2 string sets its flag: exactly "Off" gives False and any
                            ' other value gives True. For example, IsEnableCopy True with
                            ' EnableCopy2 "Off" ends as False, and IsEnablePrint False with
                            ' EnablePrint2 set to anything but "Off" ends as True. dest is the
                            ' same object as the outer With target, so writing through dest
                            ' changes the flags just copied.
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
                    End With    ' ServerSetting
                End With    ' AuthMode

                ' Convert TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The copied track type is checked on dest. "UserSelect" becomes
                    ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" when it is
                    ' False, so "UserSelect" never reaches the result. Every other type stays as
                    ' copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Convert Public User Setting
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied verbatim.
                    ' The password is carried unchanged, together with its OverWritePassword flag.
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
                    ' TotalPrint
                    With .TotalPrint
                        ' Each limit block copies its on/off flags and limit value without range
                        ' checks.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' BWPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' Color Print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' Color Send
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' Function Limit
                    With .FunctionLimit
                        ' All limits for the public user come from PublicUserSetting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Like EnablePrint above, these Enable values are copied as they stand;
                        ' the "Off" string rule used for the server FunctionLimit is not applied
                        ' here.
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
            ' Only the local alias is cleared; the returned dest keeps all converted values.
            _dataObjectAS = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V69 domain entry from one V65 entry by copying Index, Entry and the domain
        ''' name. ConvertItem calls it once per list item, so each list entry object is always new.
        ''' </summary>
        Public Shared Function ConvertList _
    (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As _
DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _DataObjectADI As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            _DataObjectADI = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With _DataObjectADI
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return _DataObjectADI
        End Function

#End Region

    End Class
End Namespace
