' Converts the V67 user authentication setting into the V612 one. ConvertItem fills a destination
' section by section, creating it when Nothing: common mode, auth mode with its server setting and
' function limits, track mode and the public user setting. ConvertList converts one Active
' Directory domain entry and is called once per entry of the server setting's domain list. Most
' fields are copied unchanged, but three kinds of value are rewritten: a DeviceAndServer auth
' type, a UserSelect track type, and five server function limits taken from string fields.
Namespace V67toV612.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' V67.DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting
        ''' →
        ''' V612.DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting
        ''' 変換を行う。
        ''' </summary>
        ''' <param name="source">V67.DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting</param>
        ''' <param name="dest">V612.DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting</param>
        ''' <param name="IsNeedTrack">UserSelect対応(V61ではトラック認証時のみ使用可)</param>
        ''' <returns>V612.DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting

            'ループカウンタ
            Dim intCount As Integer = 0

            'インスタンス生成
            If (dest Is Nothing) Then
                ' A destination is created only when the caller has none; an existing dest is
                ' overwritten in place. When Nothing is passed in a variable, that variable
                ' receives the new object through ByRef.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting
            End If

            'CMember
            '有効化
            With dest
                'CCommonMode
                With .CommonMode
                    'no measure 2
                    .LimitAction = source.CommonMode.LimitAction
                    '未認証印刷仕様追加
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    'ProX 未認証プルスキャン
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'CAuthMode
                With .AuthMode
                    '材料No.63モノクロ認証を過去モノクロに統合
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' An auth type of DeviceAndServer is not carried over as such; the
                        ' source's DefaultAuthType is used in its place. Any other AuthType value
                        ' is copied unchanged.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'CServerSetting'ADログインURLは合わせ込ます引き継ぎません
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ListBase
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                        Next

                        'CFunctionLimit
                        With .FunctionLimit
                            ' These boolean copies have to come first. For print, scan, print
                            ' send, copy and fax send, the block below then overwrites them from
                            ' the source's string fields, so for those five the string value wins.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput() = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload


                            'ソース削除
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'No362ネクラ疑義2　オンとの比較ですので注意
                                If .EnablePrint2 = "Off" Then
                                    ' Inside this With block the target is source, so the
                                    ' destination has to be reached through its full path from
                                    ' dest.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint() = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint() = True
                                End If
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend() = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend() = True
                                End If
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy() = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy() = True
                                End If
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan() = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan() = True
                                End If
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend() = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend() = True
                                End If
                            End With
                        End With
                    End With
                End With

                With .TrackMode
                    ' The V67 track type is copied first and then checked, and only the UserSelect
                    ' value is rewritten.
                    .TrackType = source.TrackMode.TrackType
                    ' UserSelect対応
                    If (.TrackType = "UserSelect") Then
                        ' UserSelect becomes OnWithUserAuthentication when IsNeedTrack is True and
                        ' None when it is False. Other track types pass through unchanged.
                        If (IsNeedTrack) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'CAuthUserSetting
                With .PublicUserSetting
                    ' The public user's identity, track assignment, password and password
                    ' overwrite flag are copied verbatim.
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

                    'CTotalPrint
                    With .TotalPrint
                        ' The total, black-and-white and colour print sections are copied with
                        ' their on flags and limit counts unchanged. No limit is checked or
                        ' clamped here.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'CBwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'CColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'CUserColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'CFunctionLimit
                    With .FunctionLimit
                        ' Unlike the server-side limits above, the public user's function limits
                        ' are copied field for field with no string-to-boolean mapping. The Enable
                        ' members therefore keep whatever values the source holds.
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

            Return dest

        End Function
        ''' <summary>
        ''' V67.DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ''' →
        ''' V612.DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ''' 変換を行う
        ''' </summary>
        ''' <param name="source">V67.DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</param>
        ''' <returns>V612.DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Returns a new entry holding the source's index, entry and domain. The caller adds it
            ' to the rebuilt list, so the source's index value is kept rather than renumbered.
            Dim newActiveDirectoryDomainInfo As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With newActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return newActiveDirectoryDomainInfo

        End Function
    End Class

End Namespace
