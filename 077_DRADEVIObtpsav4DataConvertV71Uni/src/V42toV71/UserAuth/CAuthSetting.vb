' Converts the V42 authentication settings into the V71 model: common mode, authentication mode
' with its server settings, track mode and the public-user parameters. ConvertItem copies matching
' fields one by one. It also derives the V71 string-valued function limits, such as EnablePrint2
' and EnableScan2, from the V42 boolean flags. ConvertList copies a single Active Directory domain
' entry and is called once per entry while ConvertItem rebuilds the domain list. For server-based
' authentication the derived strings are only "All" or "Off"; for the public user they can also be
' "BlackOnly", depending on the user's colour print and colour send permissions.
Namespace V42toV71.UserAuth
''' <summary>
'''  認証設定クラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' ユーザデータ変換
    ''' </summary>
    ''' <param name="source">設定データ（変換元）</param>
    ''' <param name="dest">設定データ（変換先）</param>
    ''' <returns>作成データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting
        ' This is the loop index for rebuilding the Active Directory domain list below. The whole
        ' source tree must be non-Nothing, including CommonMode, AuthMode, ServerSetting,
        ' TrackMode and PublicUserSetting with their nested parts, because every member is read
        ' without a check.
        Dim iTemp As Integer = 0

        ' A Nothing dest is replaced by a new object, which reaches the caller through the ByRef
        ' parameter as well as the return value. A given dest is filled in place, and any field
        ' not written here keeps its value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting
        End If

        Dim addr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting = dest

        ' 認証設定
        With addr.CommonMode
            .LimitAction = source.CommonMode.LimitAction
            .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        With addr.AuthMode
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

                ' The V71 list is replaced by a fresh one before filling, so reusing a dest never
                ' keeps entries from an earlier call. Each source entry becomes a new object via
                ' ConvertList, in the same order, and an empty source list leaves the V71 list
                ' empty.
                .ActiveDirectoryDomainInfoList = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                For iTemp = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iTemp)))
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

                    ' Server-side limits make no colour distinction here, so each V71 string field
                    ' is derived from its V42 flag alone: True gives "All" and False gives "Off".
                    ' For example, IsEnableCopy True and IsEnableScan False yield EnableCopy2
                    ' "All" and EnableScan2 "Off". The V42 booleans were copied above as well, so
                    ' both forms give the same answer.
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

        ' Only the track type is carried over from the track mode.
        With addr.TrackMode
            .TrackType = source.TrackMode.TrackType
        End With


        ' パラメータ設定（公開ユーザー）
        With addr.PublicUserSetting
            ' The public-user fields, including the password and track identifiers, are copied as
            ' they stand, with no check or transformation.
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

                ' Print, print-send and copy use a three-way rule. Disabled gives "Off", enabled
                ' with colour printing allowed gives "All", and enabled with only black-and-white
                ' printing allowed gives "BlackOnly". When the function is enabled but neither
                ' ColorPrint.IsPrint nor BwPrint.IsPrint is True, no branch assigns the field, so
                ' it keeps whatever value dest already held. For example, IsEnablePrint True,
                ' ColorPrint.IsPrint False and BwPrint.IsPrint True give EnablePrint2 "BlackOnly".
                If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                    If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                        .EnablePrint2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                ' Print-send follows the print rule and reads the same ColorPrint and BwPrint
                ' permissions, not a separate send permission.
                If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                    If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                        .EnablePrintSend2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan and fax send depend on ColorSend.IsSend instead of the print permissions,
                ' and every case assigns a value. When enabled, they give "All" if colour sending
                ' is allowed and "BlackOnly" otherwise, so IsEnableScan True with IsSend False
                ' yields "BlackOnly".
                If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                    If source.PublicUserSetting.ColorSend.IsSend = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                ' Copy is judged by the print permissions, so it shares the print rule, including
                ' the case where the field stays unassigned.
                If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                    If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                ' Fax send mirrors the scan rule and reads the same ColorSend.IsSend flag.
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

        Return dest
    End Function

    ''' <summary>
    ''' アクティブディレクトリドメイン情報一覧データ変換
    ''' </summary>
    ''' <param name="source">設定データ（変換元）</param>
    ''' <returns>作成データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Always returns a new object with the three fields copied, so the V71 list never shares
        ' entries with the V42 one. A Nothing source raises a NullReferenceException on the first
        ' read.
        Dim dest As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return dest
    End Function

End Class
End Namespace
