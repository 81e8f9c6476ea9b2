' Converts a V74 user-authentication setting into the V322 model. ConvertItem works through the
' common mode, the authentication mode with its server settings, the tracking mode and the
' public-user setting, in that order. It mostly copies fields but also rewrites some values: two
' combined authentication types become single ones, a user-selected tracking mode is resolved with
' the caller's flag, and function-limit booleans are recomputed from V74 string fields.
' ConvertList converts one Active Directory domain entry and is called once per list element.
' Later steps overwrite values written by earlier ones, so the order of steps matters.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

Namespace V74toV322.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place, creating it when Nothing, and returns it. Through ByRef, a caller
        ''' variable passed as Nothing also receives the new object. IsNeedTrack is read only when
        ''' the source tracking type is UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting, _
                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
                                      ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting

            Dim i As Int32 = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
            End If

            With dest
                '-------------------------------------------------
                '   配列 CCommonMode
                '-------------------------------------------------
                With .CommonMode
                    ' CommonMode, AuthMode, TrackMode and PublicUserSetting are all written into
                    ' sub-objects dest already holds, so a newly created dest must provide them.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With


                '-------------------------------------------------
                '   配列 CAuthMode
                '-------------------------------------------------
                With .AuthMode
                    ' A DeviceAndServer source takes its type from DefaultAuthType, and
                    ' DeviceAndExtServer always becomes Device. Any other string is copied
                    ' unchanged. For example, Device stays Device.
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

                    With .ServerSetting
                        ' Server type, domains and NDS names are copied unchanged; unlike
                        ' AuthType, nothing here is remapped.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any list dest already had, so entries are never
                        ' merged. A V74 list of three domains gives exactly three V322 entries in
                        ' the same order.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        ' These copies are provisional. The next block replaces print, scan,
                        ' print-send, copy and fax-send from the V74 string fields, so only
                        ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb keep the
                        ' copied boolean.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With
                        '------------------------
                        ' BLACK ONLY OFF増え分 RESET
                        '------------------------
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' PRINT
                            If .EnablePrint2 = "Off" Then
                                ' Inside this With the leading dot refers to the source limit,
                                ' which is why dest is named in full. Only the exact string Off
                                ' disables a function. All, BlackOnly or any other value enables
                                ' it, so a print value of BlackOnly gives IsEnablePrint = True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            ' PRINTSEND
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            ' COPY
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            ' SCAN
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            ' FAXSEND
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With

                '-------------------------------------------------
                '   配列 CTrackMode
                '-------------------------------------------------
                With .TrackMode
                    ' The type is copied first and then tested on dest. Only UserSelect is
                    ' rewritten: it becomes OnWithUserAuthentication when IsNeedTrack is True and
                    ' None otherwise, and every other type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType

                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                '-------------------------------------------------
                '   配列 CAuthUserSetting
                '-------------------------------------------------
                With .PublicUserSetting
                    ' Identity, password and track fields of the public user are copied as they
                    ' are, with no validation.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    '-------------------------
                    '   配列 TotalPrint
                    '-------------------------
                    With .TotalPrint
                        ' Limit values and their on switches are copied unchanged, with no range
                        ' check. Only the IsPrint flags of BwPrint and ColorPrint are recomputed
                        ' later in this method.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '-------------------------
                    '   配列 BwPrint
                    '-------------------------
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '-------------------------
                    '   配列 ColorPrint
                    '-------------------------
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' IsSend is copied here but replaced at the end from the scan and fax-send
                    ' strings, so this copy never survives.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' Same two-stage rule as the server function limit: all eight booleans are
                    ' copied, then five are replaced from the string fields below.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    '------------------------
                    ' BLACK ONLY OFF増え分 RESET
                    '------------------------
                    With source.PublicUserSetting.FunctionLimit
                        ' PRINT
                        If .EnablePrint2 = "Off" Then
                            ' The dot again refers to the source limit. The result follows the
                            ' same rule as the server limit: Off gives False and anything else
                            ' gives True.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        ' PRINTSEND
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        ' COPY
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        ' SCAN
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        ' FAXSEND
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                        '---------------------------------------------------------------
                        ' ColorPrint.IsPrint、BwPrint.IsPrintはSelect時にTrueにする
                        '---------------------------------------------------------------
                        If (.EnablePrint2 = "All") OrElse _
                            (.EnablePrintSend2 = "All") OrElse _
                            (.EnableCopy2 = "All") Then
                            ' This overrides the IsPrint values copied above. ColorPrint.IsPrint
                            ' is True only when one of print, print-send and copy is "All".
                            ' BwPrint.IsPrint is False only when none of print, print-send and
                            ' copy is "All" or "BlackOnly". For example, all three "Off" gives
                            ' BwPrint.IsPrint = False.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf (.EnablePrint2 = "BlackOnly") OrElse _
                            (.EnablePrintSend2 = "BlackOnly") OrElse _
                            (.EnableCopy2 = "BlackOnly") Then
                            ' Reached only when no field is All. A single BlackOnly among print,
                            ' print-send and copy allows mono but not colour printing. For
                            ' example, print BlackOnly with print-send Off and copy Off gives
                            ' BwPrint.IsPrint True and ColorPrint.IsPrint False.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' Colour sending depends only on scan and fax-send, and is off only when
                        ' both are exactly Off. For example, scan Off with fax-send BlackOnly
                        ' still leaves IsSend True.
                        If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With

            Return dest

        End Function

        '***************************************************
        '   CAuthMode 二次構造体のコレクションを変換する
        '***************************************************
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Always builds a new entry and copies Index, Entry and the domain name as they are; a
            ' Nothing source throws.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class

End Namespace
