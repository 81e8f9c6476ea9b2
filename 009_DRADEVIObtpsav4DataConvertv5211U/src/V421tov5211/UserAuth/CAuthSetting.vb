' Converts V421 user-authentication settings to V5211. ConvertItem copies the common,
' authentication-mode, tracking-mode and public-user settings field by field. It then derives four
' per-function permission strings from the V421 function-limit flags together with the color and
' black-and-white permissions. The device-data converter calls it with Nothing as the destination.
' ConvertList copies one Active Directory domain entry into a new V5211 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Namespace V421tov5211.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定を変換
    ''' from V4.2.1 to V5.2.1.1
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting) As DataObjectV5211.Device.UserAuth.CAuthSetting
        Dim AuthIndex As Integer = 0

        ' dest is ByRef, so a newly created setting is written back to the caller as well as
        ' returned; every source sub-object read below must not be Nothing.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
        End If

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
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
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
                ' ColorSend.IsSend is copied here and also decides the scan and fax strings below.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    ' Print-send and scan-to-USB are copied as flags only; the string derivations
                    ' below cover just print, scan, copy and fax.
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    '複合機の初期値の機能としてカラー許可優先仕様にするため修正
                    'カラーが許可されていたら_C_AllBwav、モノクロのみならBW_OnlyBwav、機能禁止ならOffbwav
                    'V5.2.1以降のレスポンスをそのまま送信することとカラー許可優先仕様にすることの両立を_C_AllBwav、BW_OnlyBwav
                    'Offbwav以外をV4.2.1のレスポンスを見て決定するが、
                    '迷子の機能についてはAllAllav、BlackOnlyavをV5.2.1の真に許可されている(BwPrint、ColorPrint等を持ってくる)機能に
                    '整理して送信する事にすれば等価になる。

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        ' Print follows the print permissions: color allowed gives "All", and
                        ' otherwise black-and-white allowed gives "BlackOnly". If the function is
                        ' enabled but neither is allowed, EnablePrint2 is not assigned and keeps
                        ' whatever dest already held. For example, IsEnablePrint True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        ' A disabled function maps to "Off" whatever the color flags say.
                        .EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan is decided by the send color flag alone, so an enabled scan is
                        ' always assigned: "All" when color sending is on, and "BlackOnly"
                        ' otherwise.
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy follows the same print-permission rule as print, including leaving
                    ' EnableCopy2 unassigned when neither color nor black-and-white printing is
                    ' allowed.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        ' Fax follows the scan rule, keyed on color sending; for example, fax
                        ' enabled with IsSend False gives "BlackOnly".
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
        Return dest
    End Function

        ''' <summary>
        ''' Active Directory機能設定を変換
        ''' from V4.2.1 to V5.2.1.1
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Builds a new V5211 domain entry from one V421 entry, copying its index, entry and domain
        ' name; source must not be Nothing.
        Dim objActiveDirectoryInfo421 As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With objActiveDirectoryInfo421
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return objActiveDirectoryInfo421

    End Function

End Class
End Namespace
