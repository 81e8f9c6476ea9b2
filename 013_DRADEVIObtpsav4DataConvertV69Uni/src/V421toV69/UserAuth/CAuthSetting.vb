' Copies the V4.21 user-authentication settings into the V69 form. ConvertItem walks the common
' mode, the authentication mode with its server settings, the track mode and the public-user
' settings, copying most values unchanged. It rebuilds the Active Directory domain list through
' ConvertList. It also derives the V69 string-valued function permissions ("All", "BlackOnly",
' "Off") from the V4.21 boolean flags. The destination is filled in place, or created when the
' caller passes Nothing, as CConvertDevice does.
Option Strict On

Imports CommonCSVDataV42MG = DRADEVIO.bt.psa.v4.DataObjectV421
Imports DeviceCSVDataV69MG = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V421toV69.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 指定したクラスの全てのプロパティを設定する
        ''' </summary>
        ''' <param name="source">取得するオブジェクト</param>
        ''' <param name="dest">セットするオブジェクト</param>
        ''' <returns>設定されたオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As CommonCSVDataV42MG.Device.UserAuth.CAuthSetting _
                                         , ByRef dest As DeviceCSVDataV69MG.Device.UserAuth.CAuthSetting) _
                                        As DeviceCSVDataV69MG.Device.UserAuth.CAuthSetting

            Dim index As Integer = 0

            ' Because dest is ByRef, a newly created object also reaches the caller's variable.
            If (dest Is Nothing) Then
                dest = New DeviceCSVDataV69MG.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and
                ' PublicUserSetting are written into without being created, so the V69 AuthSetting
                ' constructor must supply them.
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
                        ' The domain list is always replaced with a new one, so entries already in
                        ' dest are dropped. Each source entry is converted separately by
                        ' ConvertList and appended in source order.
                        .ActiveDirectoryDomainInfoList = New DeviceCSVDataV69MG.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' For server authentication, each derived value is only "All" or "Off"
                            ' and follows its boolean flag directly, with no colour distinction.
                            ' For example, IsEnableCopy True gives EnableCopy2 "All".
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If True = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                    End With
                End With
                ' 端末
                With .TrackMode
                    ' Track mode carries over only its type.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public-user identity, password and track assignment are copied unchanged,
                ' including the password text.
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
                    ' The total, black-and-white and colour limits are copied field by field. The
                    ' IsPrint flags of BwPrint and ColorPrint and the IsSend flag of ColorSend are
                    ' also the inputs for the permission strings below.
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
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' For the public user, print-type permissions also depend on colour.
                        ' Enabled with colour printing gives "All", enabled with only
                        ' black-and-white printing gives "BlackOnly", and disabled gives "Off".
                        ' When printing is enabled but neither ColorPrint.IsPrint nor
                        ' BwPrint.IsPrint is True, EnablePrint2 is not assigned and keeps whatever
                        ' dest already held.
                        If True = source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If True = source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf True = source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the print rule. For example, IsEnablePrintSend True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                        If True = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If True = source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf True = source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan is judged on ColorSend.IsSend rather than the print flags, and
                        ' every branch assigns a value. An enabled scan without colour sending
                        ' always gives "BlackOnly".
                        If True = source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If True = source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy uses the two print flags like print, so EnableCopy2 is also left
                        ' unassigned when copying is enabled and both print flags are False.
                        If True = source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If True = source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf True = source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule, using ColorSend.IsSend, so every branch
                        ' assigns a value.
                        If True = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If True = source.PublicUserSetting.ColorSend.IsSend Then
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
        ''' Converts one Active Directory domain entry into a new V69 object, copying its index,
        ''' entry value and domain name. ConvertItem calls it once per list entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CommonCSVDataV42MG.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DeviceCSVDataV69MG.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DeviceCSVDataV69MG.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
