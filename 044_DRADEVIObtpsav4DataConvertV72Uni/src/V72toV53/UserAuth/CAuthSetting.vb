' Converts the V72 user authentication settings into the V53 form. ConvertItem walks the common
' mode, the authentication mode with its server settings, the track mode and the public user
' settings. It copies most values directly and rewrites the few that V53 represents differently:
' the external-server auth type, the string-based server function limits and the UserSelect track
' type. The caller's IsNeedTrack flag drives the track type choice, and ConvertList turns each
' Active Directory domain entry into its V53 form.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V72toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証情報の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsNeedTrack"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' A Nothing destination is replaced with a new object, and because dest is ByRef the
            ' caller's variable receives it too. Every nested object used below, such as
            ' CommonMode, AuthMode and PublicUserSetting, is expected to exist already on the
            ' destination.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                'クラス項目を持つパラメータ
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Only "DeviceAndExtServer" is rewritten, to "Device"; every other value,
                    ' "DeviceAndServer" included, is copied as it is.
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


                        'Serverがドメイン関わらずに入り込む値のコピー
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' The V53 domain list is replaced with a new one rather than appended to,
                        ' and each source entry is converted by ConvertList in index order, so the
                        ' result has the same count and order as the source.
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        Dim i As Integer = 0
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))

                        Next

                        'Function Limitの設定
                        With .FunctionLimit
                            ' These Boolean copies for print, scan, print send, copy and fax send
                            ' are overwritten just below from the V72 string values, so this block
                            ' must stay before that one or the string values would lose.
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


                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Each of the five string limits maps to a Boolean: exactly "Off"
                                ' gives False, and any other value, such as "BlackOnly" or
                                ' Nothing, gives True. dest is named in full because the enclosing
                                ' With block refers to the source.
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
                    ' The V72 value is copied first and then replaced only when it is
                    ' "UserSelect": IsNeedTrack True gives "OnWithUserAuthentication" and False
                    ' gives "None", while any other track type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType

                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If
                End With

                'Public_User
                With .PublicUserSetting
                    ' Public user identity, password and track assignment are copied as they are,
                    ' including the stored password.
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

                    'Total Print
                    With .TotalPrint
                        ' Limits and on/off flags for total, black-and-white and color print are
                        ' copied unchanged, with no check on the limit values.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'B&W Print
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Color Print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' Color Scan
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    'FunctionLimitのコピー
                    With .FunctionLimit
                        ' These five string limits and the flags below are read from
                        ' PublicUserSetting.FunctionLimit.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' The public user's limits stay strings in V53, so, unlike the server
                        ' limits above, no "Off" test is applied and each value is copied as it
                        ' is.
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

            ' The returned object is the same one now held by the caller's dest variable.
            Return dest
        End Function
        ''' <summary>
        ''' AD情報の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertList(source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Creates a new V53 entry carrying the index, entry value and domain name of one V72
            ' Active Directory entry; ConvertItem calls this for each item of the domain list.
            Return New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {
            .Index = source.Index,
            .Entry = source.Entry,
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function


    End Class
End Namespace
