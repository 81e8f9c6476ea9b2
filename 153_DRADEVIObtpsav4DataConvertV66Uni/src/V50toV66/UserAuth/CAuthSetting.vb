' Converts the user authentication settings from the version 50 data objects to version 66.
' ConvertItem walks the common mode, the authentication mode with its server settings and domain
' list, the track mode and the public user setting, copying fields one to one into a
' caller-supplied or new V66 object. It uses ConvertList for each domain entry. For the public
' user it also derives the EnablePrint2, EnablePrintSend2, EnableScan2, EnableCopy2 and
' EnableFaxSend2 strings from the V50 on/off and colour flags, whereas the server setting copies
' those values directly.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
''' <summary>
''' [クラスの説明] 
'''	AuthSetting設定の変換
'''    UnityObjectVersion50からUnityObjectVersion66へ変換します
''' </summary>
''' <remarks>
''' [メソッドの説明] 
'''	AuthSetting設定の変換
'''    UnityObjectVersion50からUnityObjectVersion66へ変換します
''' </remarks>

Namespace V50toV66.UserAuth
    Public Class CAuthSetting

#Region "メンバー関数 公開"

        ''' <summary>
        ''' [メソッドの説明] 
        '''	共通モードの設定の変換
        ''' [備考]
        '''  1．このメソッドでは、source(Object Version 50)からtarget(Object Version 66)へ変換し、返します。
        ''' </summary>
        ''' <param name="source">共通モードの設定（ObjectVersion50）</param>
        ''' <param name="dest">共通モードの設定（ObjectVersion66）</param>
        ''' <returns>
        ''' 共通モードの設定（ObjectVersion66）
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting) As DataObjectV66.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' A Nothing dest is replaced through ByRef so the caller sees the new object; a given
            ' dest is overwritten field by field. Every nested part is written into without being
            ' created here, so it must already exist on dest, and source must have the same parts.
            ' This covers CommonMode, AuthMode, ServerSetting, both FunctionLimits, TrackMode,
            ' PublicUserSetting and its limit objects.
            If IsNothing(dest) Then
                dest = New DataObjectV66.Device.UserAuth.CAuthSetting
            End If

            'Common
            With dest.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With dest.AuthMode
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
                    ' The domain list is replaced by a fresh one instead of being appended to.
                    ' Entries already in a reused dest are dropped, and the result holds exactly
                    ' one converted entry per source entry, in source order.
                    .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next i
                    ' On the server side, EnableCopy2 through EnablePrint2 are copied as they
                    ' stand, not derived from the boolean flags as they are for the public user
                    ' below.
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
                        .EnableCopy2 = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                        .EnableScan2 = source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                        .EnablePrintSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                        .EnableFaxSend2 = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                        .EnablePrint2 = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                        .EnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileUpload
                        .EnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.EnableFileDownload
                    End With
                End With
            End With

            'TrackMode（旧：ICカード認証）
            With dest.TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            '公開ユーザー（共通）
            With dest.PublicUserSetting
                ' The password and its overwrite flag are copied as they are, with no encoding
                ' step.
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
                ' Limits and their on flags are copied as plain values; nothing here ties Limit to
                ' IsLimitOn.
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
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                    ' The five strings below are set after the plain flags and take "All",
                    ' "BlackOnly" or "Off". Print checks the function flag first, then the colour
                    ' and black-and-white print flags. IsEnablePrint True with ColorPrint.IsPrint
                    ' False and BwPrint.IsPrint True gives "BlackOnly". ColorPrint.IsPrint True
                    ' gives "All" whatever BwPrint says, and IsEnablePrint False gives "Off". If
                    ' printing is enabled but neither print flag is set, EnablePrint2 is not
                    ' assigned and keeps dest's prior value.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send follows the same rule as print and reads the print flags, not
                    ' ColorSend. The same cases therefore apply, including leaving
                    ' EnablePrintSend2 unchanged when both print flags are False.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan has only two enabled outcomes, decided by ColorSend.IsSend: enabled
                    ' with colour send gives "All", and enabled without it gives "BlackOnly". This
                    ' value is therefore always assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy reuses the print colour flags, so a public user allowed only
                    ' black-and-white print also gets "BlackOnly" for copy. With neither print
                    ' flag set, EnableCopy2 is left as it was.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Fax send mirrors scan and is always assigned, since ColorSend.IsSend alone
                    ' chooses between "All" and "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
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

            Return dest
        End Function
#End Region

#Region "メンバー関数 プライベート"

        ''' <summary>
        ''' [メソッドの説明] 
        '''	活性DoaminInfoをObjectVersion50からObjectVersion66へ変換します。
        ''' [備考]
        ''' </summary>
        ''' <param name="source">活性DoaminInfo（ObjectVersion50）</param>
        ''' <returns>ObjectVersion66の活性DoaminInfo</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Builds a new V66 domain entry on each call. Index is copied from the source rather
            ' than taken from the entry's position in the list, so gaps or repeats in source
            ' indices carry over.
            Dim _ListV66 As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With _ListV66
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return _ListV66
        End Function

#End Region

    End Class
End Namespace
