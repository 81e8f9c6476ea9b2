' Converts V50 user-authentication settings into the V74 form. ConvertItem walks the common mode,
' the authentication mode with its server settings, the track mode and the public-user settings.
' It copies most members directly and rebuilds the Active Directory domain list entry by entry
' through ConvertList. The public user's per-function colour modes such as EnablePrint2 and
' EnableCopy2 are derived from the V50 function switches combined with the colour and
' black-and-white print and colour send permissions. Like the other converters, it fills an
' existing destination or creates one when given Nothing, and returns it.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Namespace V50toV74.UserAuth
    '
    ' * @brief 機能設定認証設定を変換
    ' * @note
    Public Class CAuthSetting

        ''' <summary>
        ''' 機能設定認証設定を取得
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先認証設定 </returns>
        ''' <remarks>
        ''' BDから機能設定認証設定を取得します
        ''' </remarks>
        ''' <history>
        ''' 2019/11/20
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting) _
                                           As DataObjectV74.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            ' A new object is also written back to the caller through the ByRef parameter. With an
            ' existing dest, every member not assigned below keeps its earlier value.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Only these three common-mode members are copied.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' ServerSetting and its FunctionLimit on dest are assigned into directly, so
                    ' they must already exist. Only the domain list below is newly created.
                    .ServerSetting.ServerType = source.AuthMode.ServerSetting.ServerType
                    .ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .ServerSetting.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .ServerSetting.NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .ServerSetting.NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .ServerSetting.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .ServerSetting.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is always replaced by a new one rather than merged, and it
                    ' is filled in source order. For example, three V50 domain entries give three
                    ' new V74 entries at indices 0 to 2, each built by ConvertList.
                    .ServerSetting.ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ServerSetting.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    ' Server-side function limits, including the EnableCopy2-style colour modes,
                    ' are read from V50 and copied as they are. Only the public-user colour modes
                    ' below need to be derived.
                    With .ServerSetting.FunctionLimit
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
                        .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                        .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                        .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                        .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                        .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                        .EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload
                        .EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload
                    End With
                End With
                ' Only the track type is carried over from the track mode.
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' Identity, password and track fields are copied verbatim. The password is copied
                ' whatever OverWritePassword holds.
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

                    ' The total, black-and-white and colour print limits keep their limit values
                    ' and on/off flags unchanged.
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

                    ' Only the colour send permission is copied. It later decides between "All"
                    ' and "BlackOnly" for scan and fax send.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload


                        ' v50にはEnablePrint2等の項目はないため、複合機設定からの流れを追う
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then

                            ' Colour printing permission wins over black-and-white. An enabled
                            ' function with colour printing allowed gives "All", with only
                            ' black-and-white allowed gives "BlackOnly", and a disabled function
                            ' gives "Off". If the function is enabled but neither print permission
                            ' is set, EnablePrint2 is not assigned and keeps whatever dest already
                            ' held. Example: IsEnablePrint True, ColorPrint.IsPrint False and
                            ' BwPrint.IsPrint True gives "BlackOnly".
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the printing rule and uses the print permissions, not
                        ' ColorSend, to choose its mode. It can likewise be left unassigned when
                        ' neither print permission is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then

                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If


                        ' Scan checks no black-and-white permission, so an enabled scan always
                        ' gets a value: "All" when colour send is allowed, otherwise "BlackOnly".
                        ' Example: IsEnableScan True and ColorSend.IsSend False gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the same print-permission rule as printing, including leaving
                        ' EnableCopy2 unassigned when copy is enabled but neither print permission
                        ' is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule and is keyed only on the colour send
                        ' permission, so an enabled fax send is never left unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                End With

            End With


            ' The returned object is the same one the ByRef parameter now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Builds one new V74 domain entry from a V50 entry, copying its index, entry and domain
        ''' name unchanged. ConvertItem calls it once per list item.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {
                .Index = source.Index,
                .Entry = source.Entry,
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            }
        End Function

    End Class
End Namespace
