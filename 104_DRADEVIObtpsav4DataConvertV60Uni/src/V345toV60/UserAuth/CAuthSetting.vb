' Converts the V345 user authentication setting into the V60 model. ConvertItem copies the
' operating mode, the authentication mode with its server settings, the tracking mode and the
' public user setting field by field into a V60 object that the caller supplies or that it
' creates. It uses ConvertList for each Active Directory domain entry. Besides copying the boolean
' function limits, it derives the V60 string fields EnableCopy2, EnableScan2, EnablePrintSend2,
' EnableFaxSend2 and EnablePrint2 as All, BlackOnly or Off. Server limits map only to All or Off,
' while public user limits also depend on the colour print and colour send permissions.
Namespace V345toV60.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: when it is Nothing, a new object is created and stored in the caller's
        ''' variable. Otherwise its nested CommonMode, AuthMode, TrackMode and PublicUserSetting
        ''' objects are overwritten in place and must already exist. Every nested source part is
        ''' read without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting) As DataObjectV60.Device.UserAuth.CAuthSetting

            Dim NumCnt As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.CAuthSetting
            End If

            With dest

                '１．動作モード設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '２．認証設定
                With .AuthMode
                    ' The auth type and the list, public user and box admin flags carry over
                    ' unchanged.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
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

                        'アクティブディレクトリ変換
                        .ActiveDirectoryDomainInfoList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is replaced by a new one on every call, so any entries
                        ' already in dest are dropped. Source entries are appended in index order,
                        ' so source entries 0 to 2 become V60 entries 0 to 2, each a new object
                        ' from ConvertList.
                        For NumCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(NumCnt)))
                        Next

                        '機能制限
                        With .FunctionLimit

                            ' The V345 booleans are kept and also drive the V60 string fields
                            ' below.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            ' For the server limits, each V60 string is a two-way mapping: True
                            ' becomes All and False becomes Off. BlackOnly never appears in this
                            ' block.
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

                '３．取得方法設定
                With dest.TrackMode
                    ' Only the track type is taken from the tracking mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                '５．一般キーユーザー設定
                With .PublicUserSetting
                    ' The public user's password and OverWritePassword flag are copied as they
                    ' are, with no encoding step in between.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '１－１．総印刷枚数制限
                    With .TotalPrint
                        ' Limit and IsLimitOn are copied as a pair, so the limit value is carried
                        ' over even when limiting is off.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '１－２．モノクロプリント
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '１－３．カラープリント
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '１－４．カラー送信
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    '１－５．機能制限
                    With .FunctionLimit
                        ' The V345 flags are copied first. The string fields below combine each
                        ' flag with a colour setting of the public user.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        '印刷
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Printing enabled with colour print allowed gives All, and with only
                            ' black-and-white print allowed it gives BlackOnly. If neither print
                            ' permission is set, EnablePrint2 is not assigned and keeps the value
                            ' dest already held. Printing disabled gives Off.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        '送信
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Print send follows the same rule as printing. It uses the colour and
                            ' black-and-white print permissions, not ColorSend.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'スキャナ
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan uses ColorSend instead: enabled with colour send gives All, and
                            ' enabled without it gives BlackOnly, so a value is always set. For
                            ' example, IsEnableScan True with IsSend False gives BlackOnly.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'コピー
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy uses the print permissions, as printing does. With copy enabled
                            ' but neither print permission set, EnableCopy2 keeps its earlier
                            ' value.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'Fax
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax follows the scan rule and is keyed on ColorSend, so every case
                            ' sets All, BlackOnly or Off.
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
        ''' Converts a single domain entry into a new V60 object. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim Converted As New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With Converted

                ' Index is copied rather than renumbered, so the V60 list keeps the source's index
                ' values even though ConvertItem appends entries by position.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return Converted

        End Function

    End Class

End Namespace
