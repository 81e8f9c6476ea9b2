' Converts the V70 user authentication setting to V74. ConvertItem copies the common mode, the
' authentication mode with its server settings and function limits, the track mode and the public
' user settings into a supplied or new target. It calls ConvertList once for each Active Directory
' domain entry. Most fields are copied unchanged. The exceptions are the authentication type, the
' five server function flags driven by text values, and a track type of "UserSelect", which the
' caller's IsNeedTrack flag turns into a fixed mode.
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V70toV74.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' 変換を行う(既存オブジェクトしようの場合)
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CAuthSetting, ByRef dest As Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As Device.UserAuth.CAuthSetting

        Dim ci As Integer = 0

        ' Passing Nothing, as CConvertDevice does, yields a new setting that the caller receives
        ' through the return value.
        If dest Is Nothing Then
            dest = New Device.UserAuth.CAuthSetting
        End If

        ' The nested With blocks below write into the target's existing sub-objects, such as
        ' CommonMode and ServerSetting, instead of replacing them.
        With DirectCast(dest, Device.UserAuth.CAuthSetting)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' A combined "DeviceAndServer" setting is collapsed to the source's
                ' DefaultAuthType; every other type is copied unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'サーバー設定
                With .ServerSetting
                    ' Server type, the domain values and the NDS values are copied unchanged, as
                    ' is the default Active Directory domain.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    'コレクションのコンバート
                    .ActiveDirectoryDomainInfoList = New Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The domain list was just replaced with a new one, so entries from a reused
                    ' target never survive. Each source entry is converted by ConvertList and
                    ' appended in order, and an empty source leaves the list empty.
                    For ci = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ci)))
                    Next

                    '機能制限
                    With .FunctionLimit
                        ' The five flags for print, scan, print-send, copy and fax-send are copied
                        ' here but overwritten below from the text fields, so their boolean source
                        ' values have no effect on the result.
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

                        ' Each text field sets its flag to False only when it equals "Off", and
                        ' any other value sets True. For example, EnableCopy2 = "Off" gives
                        ' IsEnableCopy False, while EnableCopy2 = "On" gives True.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then
                                ' These assignments go through dest explicitly because the
                                ' enclosing With now refers to the source function limits.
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
                ' The type is copied first and then checked, so only "UserSelect" is rewritten.
                ' IsNeedTrack True gives "OnWithUserAuthentication" and False gives "None"; every
                ' other type passes through untouched.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ' Public user data, including its password, print limits and function limits, is
            ' copied unchanged; unlike the server limits, these function limit fields are taken
            ' directly from the source.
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
                ' Total, black-and-white and color print limits each keep their on/off switch
                ' together with their limit value.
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

        ' The same object held in dest is returned, so callers can use either the ByRef argument
        ' or the result.
        Return dest

    End Function

    ''' <summary>
    ''' メンバー数分のコレクションの変換を行う
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' A new V74 entry is created on each call and holds the index, entry and domain name of
        ' the source entry.
        Dim dest As New Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return dest
    End Function

End Class
End Namespace
