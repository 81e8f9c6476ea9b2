' Converts V421 user authentication settings into the V613 form. ConvertItem copies the common
' mode, the authentication mode with its server settings, the track mode and the public user
' settings into a caller-supplied or newly created object, calling ConvertList once per Active
' Directory domain entry. Beyond straight copies, it derives the V613 string fields EnablePrint2,
' EnablePrintSend2, EnableCopy2, EnableScan2 and EnableFaxSend2 from the V421 boolean function
' limits, and for the public user also from its colour and black-and-white permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth

Namespace V421toV613.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 大項目の設定を別オブジェクトにコピーする
    ''' </summary>
    ''' <param name="source">コピー元のデータ</param>
    ''' <param name="dest">コピー先のデータがセットされた変数</param>
    ''' <returns>コピー先のデータ（戻り値）</returns>

    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting) As DataObjectV613.Device.UserAuth.CAuthSetting
        ' index only drives the Active Directory domain loop below.
        Dim index As Integer = 0

        '戻り先が存在しない場合はメモリを確保する
        If dest Is Nothing Then
            ' When created here, the new object is also stored back into the caller's ByRef
            ' variable; the nested groups written below (CommonMode, AuthMode, TrackMode,
            ' PublicUserSetting and their children) are filled in place and never created, so they
            ' must already exist on dest.
            dest = New DataObjectV613.Device.UserAuth.CAuthSetting
        End If

        With dest
            'ビジネス処理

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
                'ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    '' AP
                    .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    ' The domain list was just replaced with a new one rather than merged, so any
                    ' entries dest held before are dropped; each source entry becomes a new V613
                    ' entry via ConvertList in source order, an empty source list leaves it empty,
                    ' and the source list must not be Nothing because its Count is read.
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                    Next
                    '''' AP

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' For the server-side limits each derived field is either "All" or "Off",
                        ' mirroring its boolean, and "BlackOnly" never arises. Example:
                        ' IsEnableCopy True gives EnableCopy2 "All", False gives "Off".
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

            'トラック認証設定
            .TrackMode.TrackType = source.TrackMode.TrackType

            'パブリックユーザ設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The password is copied unchanged, together with the OverWritePassword flag above
                ' it.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                'TotalPrint
                With .TotalPrint
                    ' The TotalPrint, BwPrint and ColorPrint limits are copied as-is; the IsPrint
                    ' flags of BwPrint and ColorPrint also feed the derived print, print send and
                    ' copy fields below.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorOpt
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                ' ColorSend.IsSend, copied just above, later decides whether scan and fax send
                ' become "All" or "BlackOnly".
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb are copied as
                    ' booleans only and have no derived string field.
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    '' AP 
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    '''' AP

                    '''' iTB#424
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    '''' AP end

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' A permitted print function becomes "All" when colour printing is
                        ' allowed, else "BlackOnly" when black-and-white printing is allowed; if
                        ' neither is allowed no branch runs and EnablePrint2 keeps whatever dest
                        ' already held. A disabled function is "Off" regardless of the colour
                        ' settings.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' Print send uses the same print permissions as print. Example:
                        ' IsEnablePrintSend True, ColorPrint.IsPrint False and BwPrint.IsPrint
                        ' True give "BlackOnly".
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan depends on ColorSend rather than on the print permissions and has
                        ' no undecided case: ColorSend.IsSend False gives "BlackOnly" even when
                        ' black-and-white printing is off.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy follows the print permissions, like print and print send.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax send follows ColorSend, exactly like scan.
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

    Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Converts a single domain entry into a new V613 object, copying Index, Entry and
        ' ActiveDirectoryDomain unchanged; each call returns a distinct instance, so list items
        ' are never shared with the source.
        Dim dest As New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function


End Class
End Namespace
