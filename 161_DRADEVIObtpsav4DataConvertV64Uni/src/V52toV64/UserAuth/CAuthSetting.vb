' Converts a V52 user authentication setting into V64 form. ConvertItem copies the common mode,
' the auth mode with its server setting, the track mode and the public user setting into dest's
' existing nested objects, calling ConvertList once per Active Directory domain entry. Three
' values are rewritten rather than copied. A DeviceAndServer auth type collapses to the source's
' default type, a UserSelect track type is resolved by IsNeedTrack, and five server function
' limits are taken from string fields. CConvertDevice calls it with dest Nothing and IsNeedTrack
' taken from the app option.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV64.UserAuth
Public Class CAuthSetting

    '/// <summary>  
    '/// Convert AuthSetting From V5 To V6 
    '/// </summary>  
    '/// <param name="source"> AuthSetting </param> 
    '/// <param name="dest"> AuthSetting </param> 
    '/// <param name="IsNeedTrack">  IsNeedTrack</param>  
    '/// <returns></returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV64.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV64.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        ' dest is ByRef: a Nothing argument is replaced with a new setting, which is also
        ' returned. The nested objects written below are not created here, so dest must already
        ' hold them. These are CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
        ' PublicUserSetting and its limit objects. Source and its nested parts must be non-null
        ' too.
        If dest Is Nothing Then
            dest = New DataObjectV64.Device.UserAuth.CAuthSetting()
        End If

        With dest
            '//共通

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '//PublicUsergetsetting は authmood.AuthType == ServerAndDevice の時のみ使用するためバージョンアップ時に新たに作成する。
            '//あるのは通常Devicecategorydata
            '//ServerAndDevice はMFPの仕様では Server Auth が主と判断して Server Auth として設定データを作成する
            '//AuthType
            With .AuthMode
                ' The V64 setting holds a single auth type, so the combined value is replaced by
                ' whatever the source holds in DefaultAuthType. For example, AuthType
                ' "DeviceAndServer" gives dest the DefaultAuthType value, while any other AuthType
                ' is copied unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser '//12262_対応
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
                    ' A new list replaces any list dest already had, so converting into a reused
                    ' dest does not accumulate domains. The source list must be non-null, and an
                    ' empty one leaves the new list empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                        ' ConvertList turns one domain entry into a new V64 object, so dest does
                        ' not share entries with the source.
                        .ActiveDirectoryDomainInfoList.Add(DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput '//12905_対応
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        ' This inner With switches the implied object to the source limits, so the
                        ' dest limits have to be named in full below. The five checks run after
                        ' the plain copies above and overwrite IsEnablePrint, IsEnablePrintSend,
                        ' IsEnableCopy, IsEnableScan and IsEnableFaxSend; moving them earlier
                        ' would let the source booleans win. Only the exact string "Off" gives
                        ' False, and any other value, Nothing included, gives True. For example,
                        ' EnableCopy2 "Off" with source IsEnableCopy True yields False.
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
            '//TrackMode
            'moved from user tracktype is moved to devicetrack
            '//データベースにトラック情報がない状態(データベース上はnoneのままでOK)で初めてトラックする場合は、UserTrackの設定を行う。
            'データベースにトラック情報がある場合は、ServerTrackの設定を行う。
            With .TrackMode
                '201101アカウントトラック_Merge(FIX)対応
                .TrackType = source.TrackMode.TrackType
                ' The type is copied first and then resolved. "UserSelect" becomes
                ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" when it is False,
                ' and any other track type passes through. With the bulk user-select option on, a
                ' source set to UserSelect therefore ends up tracked with user authentication.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"

                    End If
                End If
                '201101アカウントトラック_Merge(FIX)対応
            End With
            '//PublicUser
            With .PublicUserSetting
                ' The public user is copied field by field, the password included as stored, with
                ' no value changed.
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
                ' Unlike the server limits above, the public user's Enable values and Is flags are
                ' copied directly into their V64 counterparts, with no "Off" check.
                With .FunctionLimit
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput '//12905_対応
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                End With
            End With

        End With 'dest-End

        ' The returned instance is the same one dest now refers to, so a caller may use either.
        Return dest

    End Function


    ''' <summary>
    ''' Copies one Active Directory domain entry's index, entry and domain into a new V64 object;
    ''' source must be non-null.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim _MyDesDomain As New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With _MyDesDomain
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return _MyDesDomain
    End Function

End Class
End Namespace
