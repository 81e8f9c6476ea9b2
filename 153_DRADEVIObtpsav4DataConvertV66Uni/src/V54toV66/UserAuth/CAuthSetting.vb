' Converts the V54 login-user authentication settings into the V66 form. ConvertItem walks the
' common, authentication, tracking and public-user sections in turn and copies most values as they
' are, but it remaps a few. A combined device-and-server auth type becomes its default type. Five
' server-side function limits are taken from the newer on/off strings. A user-select track type is
' resolved by the caller's IsNeedTrack flag. ConvertList converts one Active Directory domain
' entry and is called once per entry while the server settings are copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V54toV66.UserAuth
    '------------------------------------------------------------------------------
    ' クラス名     ：Device/UserAuth/CAuthSetting
    ' 機能       ：ログインユーザー管理用クラス
    '------------------------------------------------------------------------------
    Public Class CAuthSetting

#Region "Public Method"

        '------------------------------------------------------------------------------
        ' 機能         ：オブジェクトの変換
        ' 返り値       ：変換後のオブジェクト
        ' 機能説明     ：オブジェクトの変換
        ' 備考         ：
        '------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting, _
                                                     ByVal IsNeedTrack As Boolean) As DataObjectV66.Device.UserAuth.CAuthSetting
            ' Loop counter for the Active Directory domain list below.
            Dim i As Integer
            ' Since dest is ByRef, a new object made here is also handed back through the caller's
            ' variable. Nested sections such as CommonMode and AuthMode are written into the
            ' objects dest already holds rather than created here.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' V66 stores a single auth type, so the V54 combined "DeviceAndServer" value
                    ' is replaced by whatever DefaultAuthType holds. Any other AuthType value is
                    ' copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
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

                        ' A fresh list replaces any list dest held, so earlier entries never mix
                        ' in. Each source entry is then converted in order, and an empty source
                        ' list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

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
                            'V3.2追加
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Print, print-send, copy, scan and fax-send were already copied
                                ' above from the IsEnable* values, but they are overwritten here
                                ' from the newer string fields. Exactly "Off" gives False and any
                                ' other value gives True. For example, IsEnablePrint True with
                                ' EnablePrint2 "Off" ends as False, and IsEnablePrint False with
                                ' EnablePrint2 "On" ends as True. The box, USB, mobile, browser,
                                ' auth-device and manual-input values keep their copied values.
                                ' The inner With points at the source, so each write spells out
                                ' the full dest path.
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
                    ' The raw V54 value is copied first, and then only "UserSelect" is rewritten;
                    ' any other track type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType

                    '選択画面が無い場合は First On 扱いとする。
                    If .TrackType = "UserSelect" Then
                        ' IsNeedTrack comes from the caller; CConvertDevice passes the app
                        ' option's BulkFunctionConvertUserSelect value.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Public-user values, including the password and the print limits, are copied
                ' unchanged into the PublicUserSetting object dest already holds.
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
                    With .FunctionLimit
                        ' Unlike the server FunctionLimit above, the public user's print, scan,
                        ' print-send, copy and fax-send limits are copied straight from the
                        ' same-named source fields, with no "Off" mapping.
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

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V66 domain entry on each call and copies its index, entry and domain name.
        ''' The source must not be Nothing, because its members are read directly.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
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
