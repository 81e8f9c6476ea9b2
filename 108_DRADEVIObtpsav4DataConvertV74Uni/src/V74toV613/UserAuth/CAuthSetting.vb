' Converts the V74 user-authentication settings into the V613 model. ConvertItem walks the
' settings block by block (common mode, auth mode with its server settings and function limits,
' track mode, public user) and copies each field. Values change in only a few places: one auth
' type is remapped, five server function limits are rebuilt from V74 string fields, and the
' UserSelect track type is resolved using the IsNeedTrack argument. ConvertList converts a single
' Active Directory domain entry and is called once per entry while the domain list is rebuilt.
Namespace V74toV613.UserAuth
    Public Class CAuthSetting
#Region "V613へのコンバート"
        ''' <summary>
        ''' IsNeedTrack comes from the caller's application option. dest follows the same ByRef
        ''' fill-or-create rule as the other converters, so passing Nothing yields a new object that
        ''' is also returned. Every source sub-object read below must be present, since none is
        ''' checked for Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV613.Device.UserAuth.CAuthSetting
            ' Loop index used only for the domain list below.
            Dim intLoop As Integer = 0
            If dest Is Nothing Then dest = New DataObjectV613.Device.UserAuth.CAuthSetting

            With dest
                ' The common-mode limit action and the two no-auth switches are copied unchanged.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Only DeviceAndExtServer is changed, becoming Device; DeviceAndServer and any
                    ' other value pass through unchanged.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' Server settings are copied value for value, except the domain list, which is
                    ' rebuilt.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The destination domain list is replaced, not merged, so entries already
                        ' in dest are discarded. Each source entry is converted in index order,
                        ' and an empty source list leaves an empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))
                        Next

                        With .FunctionLimit
                            ' These copies of IsEnablePrint, IsEnableScan, IsEnablePrintSend,
                            ' IsEnableCopy and IsEnableFaxSend are overwritten further down from
                            ' the string fields, so the later block decides their final values.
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

                            'V74 から バルク変換 無い場合、Device認証ディスプレイ制限時のPrint設定
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                            'ここまで
                        End With
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' The type is copied first, and then only UserSelect is resolved: with
                    ' IsNeedTrack True it becomes OnWithUserAuthentication, otherwise None. Every
                    ' other track type is kept unchanged.
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack = True) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' The public user is copied field by field, with the password carried over as
                ' stored and the OverWritePassword flag copied alongside it.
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

                    ' The total, black-and-white and color print limits are each copied with their
                    ' own on/off flags, independently of one another.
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
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    ' Unlike the server function limits above, these Enable values are copied
                    ' straight across, with no "Off"-to-boolean mapping.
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

            Return dest
        End Function

#Region "ListからListへのコンバート"
        ''' <summary>
        ''' Builds a new V613 domain entry from one V74 entry by copying its index, entry and domain
        ''' name; the source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim temp As New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With temp
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return temp
        End Function
#End Region

#End Region

    End Class
End Namespace
