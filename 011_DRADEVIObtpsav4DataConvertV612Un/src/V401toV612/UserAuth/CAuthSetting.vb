' Converts the user authentication setting from the V401 data objects into the V612 ones.
' ConvertItem walks the nested groups in order: common mode, auth mode with its server setting,
' track mode, then the public user. It copies most fields directly and calls ConvertList for each
' Active Directory domain entry. V612 adds text-valued function limits, the fields ending in 2,
' which are derived from V401's boolean limits. For the public user they also depend on the colour
' print, monochrome print and colour send flags, giving "All", "BlackOnly" or "Off".
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter


Namespace V401toV612.UserAuth
    Public Class CAuthSetting

#Region "Private Const Member"

#End Region

#Region "Public Function"

        ''' <summary>
        ''' Fills dest in place, creating it when it is Nothing, and returns it. Source and every
        ''' nested group it reads must be non-null. Dest's nested groups are assigned into rather
        ''' than replaced, except the domain info list.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting) As DataObjectV612.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CAuthSetting
            End If

            With dest
                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証設定
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    '認証 サーバー設定
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '認証 サーバー設定リスト
                        .ActiveDirectoryDomainInfoList = New Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list was replaced with a new one just above, so entries
                        ' already on dest are dropped. Each source entry is converted in order;
                        ' for example, two source domains give a list of two.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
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

                            ' At the server level the text limits only take "All" or "Off",
                            ' because no colour flags are consulted here: true maps to "All" and
                            ' false to "Off".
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

                'トラック設定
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
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    '社内使用
                    With .TotalPrint
                        ' The count limits are copied as they are and play no part in deriving the
                        ' text limits below.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'モノクロON
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'フルカラーON
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'カラー送信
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

                        'プリント
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' Colour takes precedence over monochrome. With print enabled,
                            ' ColorPrint.IsPrint gives "All"; otherwise BwPrint.IsPrint gives
                            ' "BlackOnly". For example, IsEnablePrint true, ColorPrint.IsPrint
                            ' false and BwPrint.IsPrint true gives "BlackOnly". When both print
                            ' flags are false, EnablePrint2 keeps whatever dest already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        'プリント格納
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' Print-to-store follows the same colour-first rule as print, keyed on
                            ' IsEnablePrintSend. It likewise leaves EnablePrintSend2 unchanged
                            ' when neither print flag is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'スキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan AndAlso source.PublicUserSetting.ColorSend.IsSend Then
                            ' Scan decides colour by ColorSend rather than the print flags.
                            ' Enabled with colour send gives "All", enabled without it gives
                            ' "BlackOnly", and disabled gives "Off", so every path sets a value.
                            .EnableScan2 = "All"
                        ElseIf source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "BlackOnly"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'コピー
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy reuses the print flags, so IsEnableCopy true with only
                            ' BwPrint.IsPrint true yields "BlackOnly". When neither print flag is
                            ' set, EnableCopy2 is left unchanged.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'FAX送信
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend AndAlso source.PublicUserSetting.ColorSend.IsSend Then
                            ' Fax send mirrors scan, with colour decided by ColorSend.IsSend. For
                            ' example, IsEnableFaxSend true and IsSend false gives "BlackOnly".
                            .EnableFaxSend2 = "All"
                        ElseIf source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "BlackOnly"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Converts a single domain entry, not a list, into a new V612 object, copying Index, Entry
        ''' and the domain name. ConvertItem calls it once per element to build the list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            dest = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
