' Converts the V51 user-authentication system setting into the V74 one, copying common mode, auth
' mode with its server setting and Active Directory domain list, track mode and the public-user
' setting. Besides copying the boolean function-limit flags, ConvertItem derives the V74 string
' limits (EnablePrint2, EnableScan2 and so on). At server level these are plain "All"/"Off". For
' the public user they also consult the colour print and colour send permissions to choose between
' "All" and "BlackOnly". ConvertList converts one domain entry and is called once per list
' element.
Imports s51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports Oj = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports Oj2 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace V51toV74.UserAuth
Public Class CAuthSetting
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	V51.UserAuth.CAuthSettingから、V74.UserAuth.CAuthSettingへの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks>認証情報（システムの設定）</remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CAuthSetting, ByRef dest As Oj.CAuthSetting) As Oj.CAuthSetting
        Dim i As Integer = 0
        ' dest is passed ByRef: Nothing is replaced by a new object that the caller also receives.
        ' All nested objects (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
        ' PublicUserSetting and their parts) are written in place, never created here. The source
        ' and each of its nested objects must not be Nothing.
        If dest Is Nothing Then dest = New Oj.CAuthSetting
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
                    ' The domain list is replaced by a new one, so entries already in dest are
                    ' dropped. Source entries are then appended in source order.
                    .ActiveDirectoryDomainInfoList = New Oj2.CActiveDirectoryDomainInfoList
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

                        ' >>>>>2016/07/04 No.68
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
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
                        ' <<<<<2016/07/04
                    End With
                End With
            End With
            ' Only TrackType is carried over from TrackMode.
            .TrackMode.TrackType = source.TrackMode.TrackType
            'パブリックユーザー設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' The overwrite flag and the password are copied as they are, without any
                ' transformation.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                '回数制限
                With .TotalPrint
                    ' Count limits are copied unchanged for the total, black-and-white and colour
                    ' print counters.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'カラー送信
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                'ファンクション制限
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

                    ' >>>>>2016/07/04 No.217
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send follows the same rule as print, keyed on ColorPrint and BwPrint.
                    ' It is likewise left unassigned when neither print permission is set.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan is decided by ColorSend rather than the print permissions, so an
                    ' enabled scan always gets "All" or "BlackOnly". It is never left unassigned.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy uses the print permissions like print: "All" with colour, "BlackOnly"
                    ' with only black-and-white, and unassigned when enabled with neither.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send is keyed on ColorSend like scan. Example: enabled with IsSend False
                    ' gives "BlackOnly", and disabled gives "Off" whatever IsSend holds.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                    ' <<<<<2016/07/04

                End With

            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Creates a new V74 domain entry on each call and copies Index, Entry and the domain name
    ''' unchanged. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return dest
    End Function
End Class
End Namespace
