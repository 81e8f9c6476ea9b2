' Converts the V41 authentication settings into the V66 form. ConvertItem fills a caller-supplied
' V66 object, or creates one, by copying the common mode, the authentication mode with its server
' settings, the track mode and the public-user setting. It calls ConvertList once per Active
' Directory domain entry. Besides the straight copies, it derives the text-valued V66 permission
' fields (EnablePrint2 and its siblings) from V41 booleans. For the server setting these are only
' "All" or "Off"; for the public user they can also be "BlackOnly", depending on the colour print
' and colour send flags. The nested sub-objects of dest are written member by member and are never
' created here.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66


Namespace V41toV66.UserAuth
    Public Class CAuthSetting
        ''' <summary>認証管理のオブジェクト単位変換</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(場合によってはnulのままでもよい)</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>変換先がNULLで渡された場合は本メソッドで生成を行います。</remarks>
        Public Shared Function ConvertItem(source As V41.Device.UserAuth.CAuthSetting, ByRef dest As V66.Device.UserAuth.CAuthSetting) As V66.Device.UserAuth.CAuthSetting
            ' Index for copying the Active Directory domain list below.
            Dim i As Integer = 0

            '引数チェック
            'Destキャッシュがない場合はここで生成する。
            If dest Is Nothing Then
                dest = New V66.Device.UserAuth.CAuthSetting
            End If

            'CommonModeを更新
            dest.CommonMode.LimitAction = source.CommonMode.LimitAction
            dest.CommonMode.IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            'チェンジログNo.46
            dest.CommonMode.IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

            'AuthModeを更新
            With dest.AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                'チェンジログNo.41
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                'チェンジログNo.56
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                With .ServerSetting
                    ' The server type and the domain, NDS and default-domain values are copied
                    ' unchanged before the domain list is rebuilt.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is replaced by a new one on each call, so entries already in
                    ' dest are dropped rather than merged. A source list of two entries yields
                    ' exactly two, in the same order.
                    .ActiveDirectoryDomainInfoList = New V66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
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
                        'チェンジログNo.54
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        'チェンジログNo.83
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        'チェンジログNo.104s
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        '0072
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        'チェンジログNo.118s
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        'チェンジログNo.119s
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        ' For the server-side limits each text field mirrors only its boolean:
                        ' True gives "All" and False gives "Off", so "BlackOnly" never arises
                        ' here. Example: IsEnableCopy True gives EnableCopy2 "All".
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With
                End With
            End With

            'TrackModeを更新
            With dest.TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            '管理者管理無し認証下のユーザー認証設定
            With dest.PublicUserSetting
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

                With .FunctionLimit
                    ' The boolean limits are copied one to one first. The text fields set after
                    ' them are derived from the source, not from these copies.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    'チェンジログNo.104s
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    '0072
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    'チェンジログNo.118s
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    'チェンジログNo.119s
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    ' For the public user, print permission combines the enable flag with the
                    ' colour and black-and-white print flags. Enabled with ColorPrint.IsPrint
                    ' gives "All"; enabled with only BwPrint.IsPrint gives "BlackOnly"; disabled
                    ' gives "Off". When enabled but both IsPrint flags are False, no branch
                    ' assigns, so EnablePrint2 keeps whatever value dest already had.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        'V5.1 W/B => Color 情報を解析し列挙型の Enable で Color／Black を判断しないように不具合修正
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send follows the same three-way rule as print, reading the same
                    ' ColorPrint and BwPrint flags. It likewise keeps its previous value when
                    ' enabled with neither flag set.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        'V5.1 W/B => Color 情報を解析し列挙型の Enable で Color／Black を判断しないように不具合修正
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan reads ColorSend.IsSend instead of the print flags and always assigns a
                    ' value. Enabled with colour send gives "All"; enabled without it gives
                    ' "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        'V5.1 W/B => Color 情報を解析し列挙型の Enable で Color／Black を判断しないように不具合修正
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy uses the print flags, like print. Example: IsEnableCopy True,
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True give EnableCopy2
                    ' "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        'V5.1 W/B => Color 情報を解析し列挙型の Enable で Color／Black を判断しないように不具合修正
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule, choosing "All" or "BlackOnly" from
                    ' ColorSend.IsSend alone.
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        'V5.1 W/B => Color 情報を解析し列挙型の Enable で Color／Black を判断しないように不具合修正
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                'チェンジログNo.43
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'チェンジログNo.47
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'チェンジログNo.48
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'チェンジログNo.49
                With .ColorSend
                    ' Colour send carries only IsSend, the same flag that decided EnableScan2 and
                    ' EnableFaxSend2 above.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
            End With

            Return dest
        End Function

        ''' <summary>認証管理 AD ドメイン情報リスト変換メソッド</summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' [V5.0]
        ''' Active Directory ドメイン情報リスト CActiveDirectoryDomainInfoList コレクション変換メソッド
        ''' 元になったメソッド：ConvertItem(ByVal source As V41.Device.UserAuth.CAuthSetting, ByRef dest As CAuthSetting)
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As V41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New V66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class
End Namespace
