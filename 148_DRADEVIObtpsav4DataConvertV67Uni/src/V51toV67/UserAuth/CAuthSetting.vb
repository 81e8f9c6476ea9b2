' Converts the user authentication settings from V51 to V67. ConvertItem fills a supplied or new
' destination section by section: common mode, authentication mode with its server settings, card
' mode and the public user. It calls ConvertList once per Active Directory domain entry. Besides
' the direct copies, it derives the V67 string function limits ("All", "BlackOnly", "Off") from
' the V51 boolean flags. Server-side limits only get "All" or "Off", while public-user limits also
' look at the colour print and colour send permissions.
Imports BizDevice = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DestDevice = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth

Namespace V51toV67.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Every nested source object is dereferenced without checks. Source and its CommonMode,
    ''' AuthMode, ServerSetting, FunctionLimit, TrackMode and PublicUserSetting parts must all be
    ''' set. The matching parts of dest must be set too, since they are written in place rather than
    ''' replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As BizDevice.CAuthSetting, ByRef dest As DestDevice.CAuthSetting) As DestDevice.CAuthSetting

        ' Loop index for the Active Directory domain list below.
        Dim No As Integer = 0

        'DataObjectの生成
        If (dest Is Nothing) Then dest = New DestDevice.CAuthSetting()

        With dest
            '共通設定
            With .CommonMode
                ' Common mode and the scalar authentication-mode settings copy straight across
                ' with no mapping, so V51 values land unchanged in V67.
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
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType

                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                    .NdsTree = source.AuthMode.ServerSetting.NdsTree

                    .NdsContext = source.AuthMode.ServerSetting.NdsContext

                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    ' ActiveDirectory情報を設定
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new one, so entries already in dest
                    ' are dropped and an empty source list leaves it empty. Entries keep their
                    ' source order; for example, three source entries are added as items 0, 1 and
                    ' 2.
                    .ActiveDirectoryDomainInfoList = New DestDevice.Parameter.CActiveDirectoryDomainInfoList
                    For No = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(No)))
                    Next No

                    'OSアプリケーション制限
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

                        ' The server-side string limits are two-valued: each mirrors its boolean
                        ' flag, with True giving "All" and False giving "Off", and "BlackOnly" is
                        ' never produced here.
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With

                End With
            End With


            'カードモード
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            '公開ユーザー設定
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
                '暫定の合計印刷枚数上限設定
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With


                '白黒印刷枚数上限設定
                With .BwPrint
                    ' The per-colour limits are copied as is. The IsPrint flags are read again
                    ' from source below to derive the print, print-send and copy strings, so these
                    ' copies play no part in that derivation.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With


                'カラー印刷枚数上限設定
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With


                'カラー送信許可設定
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'OSApplicationの設定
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

                    ' Print, print-send and copy check colour print first and black-and-white
                    ' second. With the function enabled, ColorPrint.IsPrint gives "All"; otherwise
                    ' BwPrint.IsPrint gives "BlackOnly". If neither is set, the field is not
                    ' assigned and keeps whatever dest already held. For example, IsEnableCopy
                    ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True yields "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send depend on ColorSend instead and always get a value.
                    ' Enabled with IsSend True gives "All", enabled with IsSend False gives
                    ' "BlackOnly", and disabled gives "Off"; the print permissions play no part.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                        If (source.PublicUserSetting.ColorSend.IsSend) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                        If (source.PublicUserSetting.ColorSend.IsSend) Then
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

        ' Returns the same object held in the ByRef dest, so the caller sees the result through
        ' either.
        Return dest

    End Function

    ''' <summary>
    ''' Converts one domain entry into a new V67 object, copying its index, entry and domain name;
    ''' ConvertItem calls it once per element of the source list, and a null source throws.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As BizDevice.Parameter.CActiveDirectoryDomainInfo) As DestDevice.Parameter.CActiveDirectoryDomainInfo

        Dim dest As DestDevice.Parameter.CActiveDirectoryDomainInfo = New DestDevice.Parameter.CActiveDirectoryDomainInfo()

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function


End Class
End Namespace
