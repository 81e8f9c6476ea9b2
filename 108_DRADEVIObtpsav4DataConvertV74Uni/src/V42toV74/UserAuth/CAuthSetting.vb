' Converts a V42 user-authentication setting into the V74 form. ConvertItem copies the common
' mode, the authentication mode with its server settings, the track mode and the public user
' setting. It also derives the V74 string function limits (EnablePrint2, EnableCopy2 and the
' like), which have no direct V42 field. Active Directory domain entries are converted one at a
' time through ConvertList. The target is passed by reference, created when Nothing, filled in
' place and returned.
Option Strict Off
Option Explicit On

Namespace V42toV74.UserAuth

    ''' <summary>
    ''' 認証設定項目
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 余計な情報を削除して、余計な情報を付与します
        ''' </summary>
        ''' <param name="source">余計な情報を削除する情報</param>
        ''' <param name="dest">余計な情報を付与する情報</param>
        ''' <returns>余計な情報を付与する情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting) As DataObjectV74.Device.UserAuth.CAuthSetting
            Dim lstSub As Integer = 0
            ' With ByRef, a new target also replaces the caller's Nothing variable; DataDatatoV74
            ' passes Nothing and uses the return value.
            If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.CAuthSetting

            With dest
                ' The nested With blocks write into the sub-objects dest already holds, such as
                ' CommonMode, AuthMode, ServerSetting and FunctionLimit; none of them is allocated
                ' here.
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
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new one, so entries already on
                        ' dest are dropped. Each source entry is converted in index order and
                        ' appended; for example, two source domains give two entries with their
                        ' Index, Entry and domain copied.
                        .ActiveDirectoryDomainInfoList = New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For lstSub = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(lstSub)))
                        Next
                        ' The server FunctionLimit booleans are copied first, and the string
                        ' fields below are derived from the source flags again. The strings
                        ' therefore depend only on the source, not on earlier values on dest.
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

                            ' For the server-side limits each V74 string has two states: a True
                            ' source flag gives "All" and False gives "Off". No colour setting is
                            ' consulted here.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            ' V2.1.0.0 COPY_ユーザー認証設定の機能制限（印刷：全権限

                        End With
                    End With

                End With
                ' Only TrackType is taken from the source track mode.
                .TrackMode.TrackType = source.TrackMode.TrackType
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' OverWritePassword and Password are copied unchanged from the source.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' V2.1.0.0 COPY_通常設定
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
                    ' V2.1.0.0 COPY
                    With .ColorSend
                        ' ColorSend.IsSend is copied here and also decides EnableScan2 and
                        ' EnableFaxSend2 below.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' The public user's boolean limits are copied as they are. The string
                        ' fields after them combine these flags with the colour print and send
                        ' permissions copied above.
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

                        ' V2.1.0.0 COPY
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            'V2.2.0.0_連携している複合機がColorだった場合の不具合
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If

                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Follows the same rule as printing, using IsEnablePrintSend and the print
                        ' colour flags. When both IsPrint flags are False, EnablePrintSend2 is
                        ' again left untouched.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            'V2.2.0.0_連携している複合機がColorだった場合の不具合
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan uses ColorSend.IsSend instead of the print flags and has an else
                        ' branch, so EnableScan2 is always set. Enabled with colour send True
                        ' gives "All", enabled with it False gives "BlackOnly", and disabled gives
                        ' "Off".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule, based on ColorPrint and BwPrint. For
                        ' example, IsEnableCopy True, ColorPrint.IsPrint False and BwPrint.IsPrint
                        ' True give "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax sending mirrors scan and is always set. For example, IsEnableFaxSend
                        ' True with ColorSend.IsSend False gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If

                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    ' V2.1.0.0 COPY_センター認証ユーザー 機能制限（印刷：全設定）
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' リストの古い情報から新しい情報へコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元リスト</param>
        ''' <returns>コンバート先リスト</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Builds a new V74 domain entry from the three fields of the V42 entry. The source
            ' must not be Nothing, since its fields are read directly.
            Return New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, _
                                                    .Entry = source.Entry, _
                                                    .ActiveDirectoryDomain = source.ActiveDirectoryDomain} ' V2.1.0.0_FeliCa追加

        End Function
    End Class

End Namespace
