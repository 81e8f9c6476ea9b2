' Converts a V421 user-authentication setting to V50. ConvertItem copies common mode, auth mode
' with its server settings, track mode and public-user settings field by field. It then derives
' the V50 string fields ("All", "BlackOnly", "Off") from the V421 booleans. Server-level limits
' can only map to "All" or "Off". Public-user limits also check the colour print, black-and-white
' print and colour send permissions to choose between "All" and "BlackOnly". ConvertList converts
' each Active Directory domain entry on its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports Obj421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports Obj50 = DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V421toV50.UserAuth
Public Class CAuthSetting

#Region "Public Method"

    Public Shared Function ConvertItem(ByVal source As Obj421.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As Obj50.Device.UserAuth.CAuthSetting) _
                                        As Obj50.Device.UserAuth.CAuthSetting
        ' Loop counter for the Active Directory domain list below.
        Dim index As Integer = 0
        ' A Nothing destination is replaced, and through ByRef the caller receives the new object
        ' as well as the return value.
        If dest Is Nothing Then
            dest = New Obj50.Device.UserAuth.CAuthSetting
        End If

        ' Every nested group is written into rather than replaced, so each one must already exist
        ' on dest and must also be present on the source.
        With dest
            'CommonMode項目
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証モード
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                'ボックス管理者
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'サーバー設定
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The destination's domain list is replaced with a new one, so any entries it
                    ' held are dropped. Source entries are converted by ConvertList and added in
                    ' source order.
                    .ActiveDirectoryDomainInfoList = New Obj50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next
                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' Server-level limits carry no colour information, so each V50 string is
                        ' "All" when the function is enabled and "Off" otherwise. For example,
                        ' IsEnableCopy True gives EnableCopy2 = "All". Box, scan-to-USB and manual
                        ' address input get no string counterpart.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then     'コピー機能
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then     'スキャン機能
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then    'ファイリング送信機能
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then  'FAX送信
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then    'プリント機能
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With
                End With

            End With

            '部門管理モード
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            'パブリックユーザー設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The password is copied verbatim along with the OverWritePassword flag.
                .Password = source.PublicUserSetting.Password

                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                'トータルプリント
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'Ｂ/Ｗプリント
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                '色プリント
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                '色送信
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                '機能制限
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' Print, filing send and copy follow the print colour permissions. If colour
                    ' print is allowed the result is "All"; otherwise, if black-and-white print is
                    ' allowed, it is "BlackOnly". For example, IsEnablePrint True with
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly". When
                    ' the function is enabled but neither print permission is set, no branch
                    ' assigns, and EnablePrint2 keeps whatever dest already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then         'プリント機能の設定
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Filing send uses the same colour and black-and-white print test as print,
                    ' including leaving the value untouched when neither is allowed.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then     'ファイリング送信
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan uses the colour send permission instead of the print flags. An enabled
                    ' scan always gets a value: "All" with colour send, "BlackOnly" without it.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy follows the print colour flags, so an enabled copy with neither print
                    ' permission set leaves EnableCopy2 unchanged.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Fax send follows the same colour send rule as scan and so always receives
                    ' one of the three values.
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
    ''' Builds a new V50 domain entry from one V421 entry by copying its index, entry and domain
    ''' name. The source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As Obj421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                            As Obj50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim objDest As New Obj50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With objDest
            .Index = source.Index

            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return objDest

    End Function

#End Region

End Class
End Namespace
