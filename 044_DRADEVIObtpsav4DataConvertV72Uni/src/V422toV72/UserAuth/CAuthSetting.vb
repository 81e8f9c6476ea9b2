' Copies user authentication settings from V422 to V72. The parts are common mode, auth mode with
' its server setting and function limits, track mode, and the public user setting. Besides copying
' the boolean function limits, ConvertItem derives the string fields EnableCopy2, EnableScan2,
' EnablePrint2, EnablePrintSend2 and EnableFaxSend2 as "All", "BlackOnly" or "Off". Under the
' server setting these strings depend only on each enable flag. Under the public user setting they
' also consult the color and black-and-white print flags and the color send flag. ConvertList
' converts one Active Directory domain entry and is called once per list element.
Namespace V422toV72.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting, _
                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            ' dest is ByRef; CConvertDevice passes Nothing, so in that path a new object is
            ' created here and returned.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting()
            End If

            ' Nested objects of dest (CommonMode, AuthMode, ServerSetting, FunctionLimit,
            ' TrackMode, PublicUserSetting and its print and send blocks) are written to without
            ' being created, so the V72 constructors must supply them; the matching source objects
            ' are likewise not checked for Nothing.
            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '$003 Req-1722 Add Start 
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces the old one on every call, so converting into a
                        ' reused dest does not duplicate domain entries; source order is kept, and
                        ' the source list must not be Nothing because its Count is read.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            '2018.04.24 v5.5対応 Start
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            '2018.04.24 v5.5対応 End
                            '2019.06.14 Start
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            '2019.06.14 End


                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                ' For the server setting each string has only two states: flag
                                ' True gives "All", False gives "Off"; "BlackOnly" is never
                                ' produced here, unlike in the public user block below.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            '$003 Req-1722 Add End
                        End With
                    End With
                End With


                'TrackMode
                With .TrackMode
                    ' Only TrackType is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Password and OverWritePassword are copied as they are; the V72 object
                    ' receives the same stored value.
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
                    ' TotalPrint, BwPrint, ColorPrint and ColorSend are existing sub-objects of
                    ' the destination and are filled field by field.
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit

                    .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit

                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '2018.04.24 v5.5対応 Start
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        '2018.04.24 v5.5対応 End
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            ' When printing is allowed, color print wins over black-and-white:
                            ' ColorPrint.IsPrint True gives "All", otherwise BwPrint.IsPrint True
                            ' gives "BlackOnly". If both are False, nothing is assigned and
                            ' EnablePrint2 keeps the value dest already had. Example:
                            ' IsEnablePrint True, ColorPrint.IsPrint False, BwPrint.IsPrint True
                            ' gives "BlackOnly".
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            ' Print-send follows the same rule as print, and is decided by the
                            ' print flags, not by ColorSend; with both print flags False the field
                            ' is left as it was.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scan looks at ColorSend.IsSend instead of the print flags and is
                            ' always assigned: enabled with color send gives "All", enabled
                            ' without it gives "BlackOnly".
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            ' Copy uses the color and black-and-white print flags in the same way
                            ' as print, so it too is left unchanged when copy is enabled but
                            ' neither print flag is set.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        '2015.03.02 KM-FAX_NORTH_AMERICA Class_Specific対応 Start
                        '2015.10.20 OP_KIT_NA FAX登録 Start
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            ' Fax send follows the scan rule: for example, fax enabled with
                            ' ColorSend.IsSend False gives "BlackOnly", and fax disabled gives
                            ' "Off" whatever the color flag is.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '2015.10.20 OP_KIT_NA FAX登録 End
                        '2015.03.02 KM-FAX_NORTH_AMERICA Class_Specific対応 End


                    End With
                End With
            End With
            ' The same object that was passed in, or newly created, is returned, so the caller's
            ' ByRef variable and the return value refer to the same instance.
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Builds a new V72 entry from one source entry, copying Index, Entry and
            ' ActiveDirectoryDomain; any other V72 field stays at its default.
            Return New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With
                                                            {.Index = source.Index,
                                                             .Entry = source.Entry,
                                                             .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function

    End Class

End Namespace
