' Converts V66 login and authentication settings to V50. ConvertItem walks the common mode, the
' login mode with its server setting, the track mode and the public user block. It copies most
' fields unchanged and remaps the few whose names or values differ: the login type, five
' string-valued server function limits that become booleans, and the UserSelect track type.
' ConvertList builds each Active Directory domain entry for the domain list. The IsNeedTrack
' argument, decided by the caller from the application options, is the only outside input that
' changes a value.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V66toV50.UserAuth

    ''' <summary>
    ''' ログイン方式　設定変換用(V66);
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ログイン方式　設定変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V66.Device.UserAuth.CAuthSetting, ByRef dest As V50.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V50.Device.UserAuth.CAuthSetting
            'V66の構成に特殊な部分があるので、まずはここで変換する.
            Dim _index As Integer = 0
            ' When dest is Nothing a new setting is created and written back through ByRef;
            ' otherwise the caller's object is updated in place, so any field not assigned below
            ' keeps its previous value.
            If dest Is Nothing Then
                dest = New V50.Device.UserAuth.CAuthSetting
            End If

            With dest
                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'ログイン方式設定
                With .AuthMode

                    '値の名称が異なっているので変換
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' Login type mapping: "DeviceAndServer" and any unlisted value are copied
                        ' as is, while "DeviceAndExtServer" becomes "Device".
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' The list display, assigned user, public user and box admin switches pass
                    ' across unchanged.
                    .IsListOn = source.AuthMode.IsListOn

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = source.AuthMode.IsPublicUser

                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'サーバ設定
                    With .ServerSetting

                        ' Server type, domain names, the password setting and the domain shown by
                        ' default at startup are copied without change.
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        ' 起動時のドメインの初期表示設定も追加.
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new list, so entries on a reused
                        ' dest are discarded; the source list must not be Nothing, and an empty
                        ' one leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Each entry is converted by ConvertList and appended in source order; a
                        ' source list of two domains gives indices 0 and 1.
                        For _index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_index)))
                        Next

                        '機能制限
                        With .FunctionLimit
                            ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                            ' IsEnableFaxSend are copied here but reassigned by the Select Case
                            ' blocks below, so their final values come from the string fields; the
                            ' remaining flags keep the copied values.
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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            '変数名称が異なっており、値もまったく異なるため、ここで変換
                            Select Case source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                                ' V66 holds these limits as strings and V50 as booleans: only
                                ' "Off" maps to False, and every other value, such as "BlackOnly"
                                ' or "All", maps to True, so a black-only print limit reaches V50
                                ' as enabled. The same rule is applied to print send, copy, scan
                                ' and fax send.
                                Case "Off"
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Case Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End Select

                            Select Case source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                                Case "Off"
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Case Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End Select

                            Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                                Case "Off"
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Case Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End Select

                            Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                                Case "Off"
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Case Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End Select

                            Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                                Case "Off"
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Case Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End Select

                        End With
                    End With
                End With

                'トラック設定
                With .TrackMode
                    ' The V66 track type is copied first and then adjusted in place, so only the
                    ' value UserSelect is changed.
                    .TrackType = source.TrackMode.TrackType
                    'UserSelect→ None
                    If .TrackType = "UserSelect" Then
                        ' IsNeedTrack comes from the caller; in CConvertDevice it is the result of
                        ' BulkFunctionConvertUserSelect on the application options. True turns
                        ' UserSelect into tracking tied to user authentication, False into no
                        ' tracking.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '公開ユーザー設定
                With .PublicUserSetting
                    ' Public user identity, password and track assignment fields are carried over
                    ' as they are.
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

                    '累積制限(total)
                    With .TotalPrint
                        ' The total, black and colour cumulative print limits each copy their on
                        ' switch and limit value; the black and colour blocks also copy whether
                        ' printing is allowed at all.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '累積制限(black)
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '累積制限（Color）
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '色付き送信制限
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    '機能制限
                    With .FunctionLimit
                        ' Unlike the server-side limits above, the public user's function limits,
                        ' EnablePrint included, are copied as they are, with no "Off" to boolean
                        ' mapping.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With

                End With

            End With
            ' The object referenced by dest is returned, so the return value and the ByRef
            ' argument refer to the same instance.
            Return dest
        End Function

        '==================================================================================================
        '汎用変換メソッドで対応できない配列/コレクションを変換する場合に使用する.
        '==================================================================================================

        ''' <summary>
        ''' ログイン方式　設定変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Always returns a new V50 entry holding the index, entry value and domain name of the
            ' source item, which must not be Nothing.
            Dim dest As New V50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'V66の構成に特殊な部分があるので、まずはここで変換する.
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
