' Converts the user authentication settings from V511s to V60. ConvertItem copies the common, auth
' mode, server, tracking and public user sections field by field onto a destination, creating it
' when the caller passes Nothing. It calls ConvertList for each Active Directory domain entry.
' Besides the copied booleans, it fills the V60 string fields EnablePrint2, EnablePrintSend2,
' EnableScan2, EnableCopy2 and EnableFaxSend2 from the V511s flags. In the server section these
' map to "All" or "Off", while the public user section can also give "BlackOnly" based on its
' print and send colour settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Namespace V511stoV60.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' ByRef dest lets the caller see a newly created object. source and every nested section
        ''' read below must be non-null, since none are checked. The nested destination sections are
        ''' written in place, so they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting, _
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting) _
                             As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting
            ' Loop counter for the domain list copy below.
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthModeの中身
                With .AuthMode

                    ' AuthType and the other auth mode values are copied as they are, with no
                    ' mapping between versions.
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
                        'コレクション
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        'CFunctionLimitの定義
                        With .FunctionLimit
                            ' The boolean switches are copied one to one first, and the string
                            ' forms are then derived from the same source flags.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint 'Ver.2.2.2 F2440 対応
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead 'Ver.2.2.2 F3419 対応
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser ' Ver 4.0.0.0 #2445対応 2012/04/09
                            ' The server-side limit has only two string states: a True flag gives
                            ' "All" and False gives "Off". For example, IsEnableCopy True with
                            ' IsEnableScan False gives EnableCopy2 "All" and EnableScan2 "Off".
                            ' IsEnableBox, IsEnableScanToUsb and the remaining flags get no string
                            ' form.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With

                    End With

                End With
                ' Only the track type is carried over for the tracking section.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' The public user's identity, password and tracking values are copied
                    ' unchanged, including Password and the OverWritePassword flag.
                    .AuthNo = source.PublicUserSetting.AuthNo ' Ver.1.2.0 J客先-(5)
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address ' Ver.1.2.0 J客先-(5)
                    .UserName = source.PublicUserSetting.UserName ' Ver.1.2.0 J客先-(5)
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword ' Ver.1.2.0 J客先-(5)
                    .Password = source.PublicUserSetting.Password ' Ver.1.2.0 J客先-(5)
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType ' Ver.1.2.0 J客先-(5)
                    .TrackID = source.PublicUserSetting.TrackID ' Ver.1.2.0 J客先-(5)
                    .TrackName = source.PublicUserSetting.TrackName ' Ver.1.2.0 J客先-(5)
                    .IconID = source.PublicUserSetting.IconID ' Ver.1.2.0 J客先-(5)
                    ' Limit values and on flags are copied for each counter. The IsPrint flags of
                    ' BwPrint and ColorPrint are read again below to derive the string limits.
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
                    ' IsSend is copied here and is also what decides between "All" and "BlackOnly"
                    ' for scan and fax send below.
                    With .ColorSend 'Ver.2.2.2 F4310 対応
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'Ver1.2.0 J客先-(16)
                    With .FunctionLimit
                        ' As in the server section, the boolean switches are copied one to one
                        ' before the strings are derived.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput 'Ver.2.2.2 F2676 対応
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint 'Ver.2.2.2 F2440 対応
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead 'Ver.2.2.2 F3419 対応
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser ' Ver 4.0.0.0 #2445対応 2012/04/09
                        ' Print, print-send and copy use three states. A disabled function gives
                        ' "Off". An enabled one gives "All" when colour printing is allowed, and
                        ' otherwise "BlackOnly" when black-and-white printing is allowed. For
                        ' example, IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True gives "BlackOnly". If the function is enabled but
                        ' neither IsPrint flag is True, no branch assigns, and the field keeps
                        ' whatever value dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax send take their colour from ColorSend.IsSend instead.
                        ' Enabled with IsSend True gives "All", enabled with IsSend False gives
                        ' "BlackOnly", and disabled gives "Off", so every case assigns a value.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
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

            Return dest
        End Function

        ''' <summary>
        ''' Creates a new V60 domain entry from one V511s entry, copying its Index, Entry and domain
        ''' name unchanged. The source entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                        As CActiveDirectoryDomainInfo
            Dim dest As New CActiveDirectoryDomainInfo
            With dest
                '++++++++++for 24H+++++++++++ 2014.08.01
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
            '--------for 24H-------------- 2014.08.01
        End Function

    End Class
End Namespace
