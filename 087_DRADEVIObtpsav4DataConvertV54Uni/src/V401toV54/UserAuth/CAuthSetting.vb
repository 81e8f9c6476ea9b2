' Converts the MFP authentication basic setting from V401 to V54. ConvertItem copies the common
' mode, the auth mode with its server setting, the track mode and the public user setting into
' dest, creating dest if needed. Each Active Directory domain entry goes through ConvertList.
' Besides plain copies, it derives string function limits ("All", "BlackOnly", "Off") from V401
' booleans. Server-side limits use only the enable flag, while public user limits also consult the
' print and send colour permissions. A server type of "NdsOverTcpIp" is renamed to "Nds".
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V401toV54.UserAuth

    ''' <summary>
    ''' MFP認証基本設定クラスのコンバータークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' MFP認証基本設定クラスのコンバーター
        ''' </summary>
        ''' <param name="source">変換前( V40のAuthSettingクラスオブジェクト )</param>
        ''' <param name="dest">変換後( V54のAuthSettingクラスオブジェクト )</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V401.Device.UserAuth.CAuthSetting, ByRef dest As V54.Device.UserAuth.CAuthSetting) As V54.Device.UserAuth.CAuthSetting
            ' Loop index for copying the domain info entries.
            Dim j As Integer = 0    'ver4.3.0 ｸﾗﾝﾌﾟBTS No241 2011/03/10
            ' CConvertDevice passes Nothing, so that caller always gets a freshly allocated
            ' setting through the ByRef parameter.
            If dest Is Nothing Then
                dest = New V54.Device.UserAuth.CAuthSetting
            End If

            With dest

                '' 共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '' 認証方式
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    'ver4.4.5 Dホテル改善开发 2011/10/29
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'V54認証単位
                    With .ServerSetting
                        ' Only the value "NdsOverTcpIp" is rewritten, to "Nds". Any other server
                        ' type string passes through unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds" 'ver4.4.0 レビュー 2010/11/15
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The list is replaced by a new empty one before filling, so any entries
                        ' on a reused dest are dropped. Source entries are then appended in order.
                        .ActiveDirectoryDomainInfoList = New V54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        '' 登録先ディレクトリーサーバー
                        'Adminサーバープロパティ
                        For j = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(j)))
                        Next j


                        '' 機能制限
                        With .FunctionLimit
                            ' The server-side boolean limits are copied one for one. The derived
                            ' string limits below are built from the same source flags.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            'ver4.4.5 Dホテル改善开发 2011/10/18
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            'ver4.4.0 追加 2010/11/10
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '- #03 レビュー指摘 #04 2010/09/29
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' ver4.3.0 ｸﾗﾝﾌﾟBTS No.273 2011/02/21
                            '2011/3/7 ['Copy設定]
                            ' Copy2 His
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' Server-side string limits are two-state: a true flag gives "All"
                                ' and false gives "Off", never "BlackOnly". For example,
                                ' IsEnableCopy True gives EnableCopy2 "All".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            'Scan          
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                ' Same two-state rule, driven by IsEnableScan.
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            'PrintSend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                ' Same two-state rule, driven by IsEnablePrintSend.
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            'faxsend
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                ' Same two-state rule, driven by IsEnableFaxSend.
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                ' Same two-state rule, driven by IsEnablePrint.
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                    End With
                End With

                '' 利用者情報記録方式
                With .TrackMode
                    ' Only TrackType is carried for the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                ''ver4.7 ホットラインサーボ検討課題No125 2012/06/13
                '' 公用利用者
                'user 2011/08/23
                With .PublicUserSetting
                    ' The public user fields are copied as-is, including Password and
                    ' OverWritePassword. No conversion is applied to them.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName   'ver4.4.5 Dホテル改善开发バグNo765 2012/04/02 'ver4.7 ホットラインサーボ検討課題No125 
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName '2011.06.02
                    .IconID = source.PublicUserSetting.IconID

                    '' ジョブ制限設定
                    With .TotalPrint
                        ' Total print job limit: the limit value and its on/off flag.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '' 印刷制限設定
                    With .BwPrint
                        ' Black-and-white and colour print limits are copied separately. Their
                        ' IsPrint flags are reused below to choose between "All" and "BlackOnly".
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '' 送信許可設定
                    With .ColorSend
                        ' ColorSend.IsSend later decides the colour level for scan and fax send.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    '' 機能制限
                    With .FunctionLimit
                        ' The boolean limits are copied one for one before the string limits are
                        ' derived from them.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' ver4.3.0 ｸﾗﾝﾌﾟBTS No.273 2011/02/21
                        '2011/3/7 ['機能制限']
                        '2011/3/7 ['Print機能']
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' When print is enabled, colour permission wins: ColorPrint.IsPrint
                            ' True gives "All", otherwise BwPrint.IsPrint True gives "BlackOnly".
                            ' For example, enabled with colour False and BW True gives
                            ' "BlackOnly". If both are False, EnablePrint2 is not assigned and
                            ' keeps dest's existing value.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        '2011/3/7 [プリント＆送信]
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Print-and-send uses the same colour-then-BW print permission rule as
                            ' EnablePrint2, including leaving the value untouched when neither
                            ' permission is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        '2011/3/7 [Scan機能]
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan is decided by the send colour permission. Both branches assign,
                            ' so an enabled scan always gets "All" (colour send allowed) or
                            ' "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        '2010/3/7 [Copy機能]
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy follows the print permission rule: colour print gives "All",
                            ' BW-only print gives "BlackOnly", and neither leaves EnableCopy2
                            ' unchanged.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        '2010/3/7 [FaxSend機能]
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax send mirrors scan and uses ColorSend.IsSend to choose between
                            ' "All" and "BlackOnly".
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

            ' Returns the same object that the ByRef dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfoListクラスのコンバーターです。
        ''' </summary>
        ''' <param name="source">変換前(V40のActiveDirectoryDomainInfoのクラスオブジェクト)</param>
        ''' <returns>変換後のクラスオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts one domain info entry, not a whole list. Each call allocates a new V54
            ' entry holding Index, Entry and ActiveDirectoryDomain.
            Dim dest As New V54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'ver4.4.0 レビュー 2010/11/10
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class
End Namespace
