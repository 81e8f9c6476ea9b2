' Converts V55 user-authentication settings to the V512s model. ConvertItem copies the common,
' auth-mode, server, tracking and public-user blocks onto the target and remaps some auth and
' track type strings. It then rebuilds several boolean permissions from the string-valued function
' limits, so those later assignments win over the plain copies made just before them. ConvertList
' converts one Active Directory domain entry and is called once per entry while the server
' settings are filled. IsNeedTrack is the caller's choice for resolving a user-selected tracking
' mode.
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Namespace V55tov512s.UserAuth

    Public Class CAuthSetting

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' AuthSetting型情報の変換
        ''' </summary>
        ''' <param name="source">変換元CAuthSetting情報</param>
        ''' <param name="dest">返還後CAuthSetting情報</param>
        ''' <returns>変換後AuthSetting型情報</returns>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V55.CAuthSetting, ByRef dest As V512s.CAuthSetting, ByVal IsNeedTrack As Boolean) As V512s.CAuthSetting
            ''↑ここの位置にループカウンタ定義
            Dim i As Integer = 0
            ' When the caller passes Nothing, as CConvertDevice does, a new target is created and
            ' handed back through dest. Otherwise the caller's object is overwritten in place.
            ' Nested blocks such as CommonMode are written into as they stand, not created here.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CAuthSetting


            With dest
                ' CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' AuthMode
                With .AuthMode
                    ' Auth type strings are remapped. DeviceAndServer takes the source's
                    ' DefaultAuthType, DeviceAndExtServer becomes Device, and any other value is
                    ' copied unchanged. For example, an AuthType of DeviceAndServer with a
                    ' DefaultAuthType of Server gives Server, and DeviceAndExtServer gives Device
                    ' whatever the default is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        '今迄の「DeviceAndServer」は「Server」に相当する、且つActive Directoryの場合「Server」の選択が出来ない
                        '→DefaultAdからは、「Server」が返ってくる=Active Directory
                        '→今回の仕様の通り、「Device」が返って来たら、今度は「DefaultAdの値をセットする

                        .AuthType = source.AuthMode.DefaultAuthType


                    Else
                        If source.AuthMode.AuthType = "DeviceAndExtServer" Then

                            .AuthType = "Device"
                        Else

                            .AuthType = source.AuthMode.AuthType
                        End If

                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' ServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new one, so entries already on
                        ' the target are discarded. Each source entry is then converted in order
                        ' by ConvertList, and an empty source list leaves the target list empty.
                        .ActiveDirectoryDomainInfoList = New V512s.Parameter.CActiveDirectoryDomainInfoList

                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next


                        ' FunctionLimit
                        With .FunctionLimit
                            ' These plain copies are provisional. Print, Scan, PrintSend, Copy and
                            ' FaxSend are overwritten just below from the string fields. Box,
                            ' ScanToUsb, AddressManualInput, AuthDevice, MobilePrint, UsbRead and
                            ' WebBrowser keep the copied values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact string Off disables a function. Any other value
                                ' enables it, such as All, BlackOnly, an empty string, or Nothing
                                ' (which VB's string equality treats like an empty string). So
                                ' EnablePrint2 = BlackOnly still yields IsEnablePrint = True.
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

                ' TrackMode
                With .TrackMode
                    ' The track type is copied first and then tested on the target, so only the
                    ' value UserSelect is resolved. With IsNeedTrack True it becomes
                    ' OnWithUserAuthentication, and with False it becomes None. Every other value
                    ' passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If
                End With

                ' PublicUserSetting
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' OverWritePassword and Password are copied as they are, without any check or
                    ' transformation.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    ' TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' BwPrint
                    With .BwPrint
                        ' The IsPrint values copied here and in ColorPrint below are replaced
                        ' further down from the string limits. Only IsLimitOn and Limit keep their
                        ' source values.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' FunctionLimit
                    With .FunctionLimit
                        ' As with the server setting, five of these flags are overwritten right
                        ' after this from the string fields. The rest keep the copied values.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        With source.PublicUserSetting.FunctionLimit
                            ' Same rule as for the server limits: only Off turns a function off.
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' Color and black-and-white print permission come from the print,
                            ' print-send and copy strings, and All takes precedence over
                            ' BlackOnly. All in any of the three enables both. Otherwise BlackOnly
                            ' in any enables black-and-white only. Otherwise both are off. For
                            ' example, Print2 = BlackOnly with Copy2 = All gives both True, while
                            ' all three Off gives both False. The scan and fax strings play no
                            ' part here.
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' ColorSend.IsSend is False unless scan or fax send is "All". This
                            ' overrides the value copied into ColorSend above.
                            If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With
                    End With
                End With
            End With

            ' The returned object is the same one left in dest.
            Return dest
        End Function
        ''' <summary>
        ''' Creates a new target entry for each call and copies Index, Entry and the domain name
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V55.Parameter.CActiveDirectoryDomainInfo) As V512s.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New V512s.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class

End Namespace
