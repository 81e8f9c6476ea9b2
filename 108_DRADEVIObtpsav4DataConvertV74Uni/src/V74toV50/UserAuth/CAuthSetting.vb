' Converts the V74 user authentication settings into the V50 form. ConvertItem works through the
' setting window by window: common mode, authentication mode with its server setting, track mode
' and the public user. It copies most fields as they are, but remaps the values that V50 handles
' differently. ConvertList builds each Active Directory domain entry of the server setting. The
' caller's IsNeedTrack flag resolves the V74 UserSelect track type, which never reaches the V50
' result.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V74toV50.UserAuth
    Public Class CAuthSetting

#Region "項目変換用"
        ''' <summary>
        ''' AuthSettingオブジェクトに値を設定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                              ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
                              ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting, _
                              ByVal IsNeedTrack As Boolean) _
                            As DataObjectV50.Device.UserAuth.CAuthSetting

            Dim Count As Integer = 0

            ' A Nothing target is replaced by a new V50 setting, and because dest is ByRef the
            ' caller's variable receives it. Callers may also pass an existing setting to be
            ' filled in place.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            With dest
                'CommonMode Window -------------------------------------------------------------------------------
                With .CommonMode
                    ' Common mode values are copied unchanged, including the limit action and the
                    ' no-authentication print and pull scan switches.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'Basic Window -------------------------------------------------------------------------------
                With .AuthMode
                    ' Only DeviceAndExtServer is remapped, to Device. DeviceAndServer and every
                    ' other type are copied unchanged; for example, Device stays Device.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    ' The public user and box admin flags are copied here; the public user's own
                    ' settings are filled from the PublicUserSetting part further down.
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' The server setting object is filled in place and not created, so it must
                    ' already exist on dest. Server type and domain fields are copied as they are.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new one, so any entries already
                        ' in dest are dropped. The V74 list is read without a Nothing check, and
                        ' its entries are converted one by one in order. A source with no entries
                        ' gives an empty V50 list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For Count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Count)))
                        Next

                        ' These boolean flags are first copied one to one. Print, scan, print
                        ' send, copy and fax are then overwritten by the block that follows.
                        With .FunctionLimit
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
                        ' This block must run after the plain copy above, or the copied booleans
                        ' would overwrite the values derived from the V74 string fields.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' V74にはEnablePrint2が存在するため、こちらからEnablePrintを更新する

                            ' Device認証の場合
                            ' Printの場合
                            If (.EnablePrint2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            ' PrintSendの場合
                            If (.EnablePrintSend2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            ' COPYの場合
                            If (.EnableCopy2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            ' SCANの場合
                            If (.EnableScan2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            ' FAXの場合
                            If (.EnableFaxSend2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With

                End With

                'Track Window -------------------------------------------------------------------------------
                With .TrackMode
                    ' The V74 track type is copied first and then checked on the V50 side, so
                    ' every type other than UserSelect passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    ' V50 gets no UserSelect. IsNeedTrack True turns it into
                    ' OnWithUserAuthentication, and False turns it into None.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                'Public User設定 -------------------------------------------------------------------------------

                With .PublicUserSetting

                    ' Public user identity, password, track and icon fields are copied one to one
                    ' with no mapping.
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

                    ' The total, black and white, and color print limits each copy their limit
                    ' value and on flag unchanged; no limit range is checked.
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


                    ' Only the color send flag is carried over for color sending.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With


                    With .FunctionLimit
                        ' For the public user, the print, scan, print-send, copy and fax values
                        ' and the remaining flags all come from the public user's own limit.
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

            ' The object returned is the same one stored in dest, so callers can use either the
            ' return value or the ByRef argument.
            Return dest
        End Function

#End Region

#Region "データ類変換用"

        ''' <summary>
        ''' ActiveDirectoryDomainInfo(V74)をオブジェクトに値を設定する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Each domain entry becomes a new V50 object with its index, entry and domain name
            ' copied. The source must not be Nothing, because its fields are read directly.
            Dim ds As New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ds.Index = source.Index
            ds.Entry = source.Entry
            ds.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return ds

        End Function

#End Region

    End Class

End Namespace
