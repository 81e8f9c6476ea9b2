' Converts V41 user-authentication settings into the V71 form. ConvertItem walks the source
' section by section: common mode, authentication mode with its server setting and domain list,
' track mode, and the public user. It copies each field into an existing or newly created
' destination, calling ConvertList once per Active Directory domain entry. Besides plain copies,
' it derives the V71 string limits EnablePrint2, EnablePrintSend2, EnableScan2, EnableCopy2 and
' EnableFaxSend2 ("All", "BlackOnly" or "Off") from V41 boolean flags. Server limits come from the
' enable flag alone; public-user limits also depend on the colour and black-and-white permissions.
Imports ObjV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth

Namespace V41toV71.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Every nested source object read here must be non-null. The destination's nested objects
        ''' (CommonMode, AuthMode, ServerSetting, FunctionLimit, PublicUserSetting and its quota
        ''' parts) must already exist, since only their fields are written. The returned object is
        ''' the same one left in dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As ObjV41.CAuthSetting, ByRef dest As V71.CAuthSetting) As V71.CAuthSetting
            ' Loop counter for the domain-info copy below.
            Dim i As Integer = 0
            If dest Is Nothing Then dest = New V71.CAuthSetting
            With dest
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
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces any existing one, so converting into a reused dest
                        ' does not append domain entries twice.
                        .ActiveDirectoryDomainInfoList = New V71.Parameter.CActiveDirectoryDomainInfoList
                        ' Entries are added in source index order; an empty source list leaves the
                        ' new list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))

                        Next i
                        ' Twelve V41 boolean permissions are copied first, then five of them drive
                        ' the string-valued limits below.
                        With .FunctionLimit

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

                            'Phase4.0対応 ローカルユーザー機能制限の印刷、印刷＆Send、Send、コピー、FAXに文字列すべてを対応。
                            'CreateCollection(User.CreateItemがBaseで作成されてofflineで使用する場合がある）で使われるため。
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                'BaseのCopy2が設定されていない場合
                                .EnableCopy2 = "All"
                            Else
                                'BaseのCopy2が設定されていない場合
                                .EnableCopy2 = "Off"
                            End If

                            ' Server-side limits carry no colour information, so each derived
                            ' string is only "All" or "Off". For example, IsEnableScan True gives
                            ' EnableScan2 "All" and False gives "Off". Both branches assign, so
                            ' all five strings are always set here.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                'BaseのScan2が設定されていない場合
                                .EnableScan2 = "All"
                            Else
                                'BaseのScan2が設定されていない場合
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                'BaseのPrintSend2が設定されていない場合
                                .EnablePrintSend2 = "All"
                            Else
                                'BaseのPrintSend2が設定されていない場合
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                'BaseのFAX2が設定されていない場合
                                .EnableFaxSend2 = "All"
                            Else
                                'BaseのFAX2が設定されていない場合
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                'BaseのPrint2が設定されていない場合
                                .EnablePrint2 = "All"
                            Else
                                'BaseのPrint2が設定されていない場合
                                .EnablePrint2 = "Off"
                            End If
                        End With
                    End With

                End With

                ' Only the track type is carried over from the track mode.
                .TrackMode.TrackType = source.TrackMode.TrackType

                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The password and its overwrite flag are copied as they are, without
                    ' transformation.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    ' The same twelve boolean permissions are copied before the derived strings
                    ' below.
                    With .FunctionLimit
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

                        ' Print2 combines the enable flag with the source print quotas. Enabled
                        ' with colour printing allowed gives "All", enabled with only
                        ' black-and-white allowed gives "BlackOnly", and disabled gives "Off". If
                        ' printing is enabled but neither quota allows printing, EnablePrint2 is
                        ' not assigned and keeps whatever the destination already held. Example:
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' yields "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' PrintSend2

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' PrintSend2 follows the same rule as Print2 and reads the print
                            ' quotas, not ColorSend. It also leaves the value untouched when
                            ' neither quota allows printing.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'Scan2

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan2 depends on ColorSend only. Enabled scanning gives "All" when
                            ' colour sending is allowed and "BlackOnly" otherwise, so unlike
                            ' Print2 a value is always assigned.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If


                        'Copy2
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy2 uses the same colour and black-and-white print test as Print2,
                            ' with the same untouched case.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'FAX2
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' FAX2 uses the colour-send test like Scan2, so enabled with
                            ' ColorSend.IsSend False still gives "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    ' The derived strings above read the source quotas, not these destination
                    ' copies, so the order of these copies relative to that logic does not matter.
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

                    ' Only the IsSend flag of the colour-send setting is transferred.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

            End With


            Return dest
        End Function

        ''' <summary>
        ''' Converts a single domain entry, not a list, copying its index, entry value and domain
        ''' name into a new V71 object; ConvertItem calls it once per element.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As ObjV41.Parameter.CActiveDirectoryDomainInfo) As V71.Parameter.CActiveDirectoryDomainInfo

            Return New V71.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

        End Function

    End Class

End Namespace
