' Converts the V67 authentication settings object to V41. Along the way it rewrites some values
' and derives several V41 flags from V67 string settings. ConvertItem fills a given or newly
' created V41 object section by section: common mode, then auth mode with its server setting and
' function limits, then track mode, then the public user setting. ConvertList converts one Active
' Directory domain entry for the server setting's domain list. The caller's IsNeedTrack argument
' matters only when the V67 track type is 'UserSelect'. Every source sub-object is read without a
' null check, so each one must be present.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV41.Common
Namespace V67toV41.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef. When it is Nothing, a new V41 object is created, written back to the
        ''' caller's variable and also returned. When it is given, its fields are overwritten in
        ''' place and the same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting, _
                ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting

            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    ' The two combined modes are not copied as they are: 'DeviceAndServer' takes
                    ' the V67 default auth type instead, and 'DeviceAndExtServer' becomes
                    ' 'Device'. Any other value is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'ServerSetting 
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '■ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' The V41 domain list was just replaced by a new empty list, so any
                        ' entries already on a reused dest are discarded. Each V67 entry is then
                        ' appended in index order through ConvertList.
                        Dim i As Integer
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next

                        'FunctionLimit 0032SGのため
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' A 'FaxOnly' manual address input setting is turned into 'Off'. Every
                            ' other value is copied as it is.
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                                .EnableAddressManualInput = "Off"
                            Else
                                .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            End If
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' This With block switches to the source's function limit, which is
                            ' why the assignments below spell out the full dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit

                                ' These string settings override the five IsEnable flags copied
                                ' above. Only the exact value 'Off' disables a function; any other
                                ' value, including Nothing or 'BlackOnly', enables it. For
                                ' example, EnablePrint2 = 'BlackOnly' with IsEnablePrint = False
                                ' in the source still gives IsEnablePrint = True.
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

                'TrackMode
                With .TrackMode
                    ' A 'UserSelect' track type is resolved with IsNeedTrack: True turns it into
                    ' 'OnWithUserAuthentication' and False into 'None'. All other track types are
                    ' copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If
                End With

                '公開ユーザー
                With .PublicUserSetting
                    ' The public user fields, password included, are copied one to one. The print
                    ' and send permissions copied below are later adjusted from the function-limit
                    ' strings.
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

                    'Total
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'BW
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Color
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'FunctionLimit 0032SGのため
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        ' Applies the same rule as the server setting: 'FaxOnly' becomes 'Off',
                        ' and all other values are copied.
                        If source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                            .EnableAddressManualInput = "Off"
                        Else
                            .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        End If
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        With source.PublicUserSetting.FunctionLimit

                            ' As with the server setting, these strings override the five flags
                            ' just copied, and only 'Off' disables a function.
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


                            ' The colour and black-and-white print permissions copied earlier are
                            ' replaced here by values derived from the print, print-send and copy
                            ' settings, and 'All' is checked before 'BlackOnly'. For example,
                            ' EnablePrint2 = 'BlackOnly' with EnableCopy2 = 'All' makes both True.
                            ' 'BlackOnly' with no 'All' allows black-and-white only, and anything
                            ' else disables both.
                            If .EnablePrint2 = "All" Or .EnablePrintSend2 = "All" Or .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" Or .EnablePrintSend2 = "BlackOnly" Or .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                            ' Colour send is turned off only when both scan and fax send are
                            ' exactly 'Off'. For example, scan 'BlackOnly' with fax 'Off' leaves
                            ' it on. The track setting conversion in CTrack instead requires
                            ' 'All'.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Creates a new V41 domain entry and copies its index, entry and domain name. The source
        ''' entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class

End Namespace
