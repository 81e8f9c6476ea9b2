' Converts V611 user-authentication settings into the V66s form. ConvertItem copies the common,
' authentication, track and public-user sections field by field into dest, making three
' adjustments. 'DeviceAndExtServer' becomes 'Device', five server function-limit flags are rebuilt
' from their string counterparts, and a 'UserSelect' track type is resolved with the caller's
' IsNeedTrack flag. ConvertList converts a single Active Directory domain entry and is called once
' per entry while the server domain list is rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V611toV66s.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef, so a Nothing dest comes back to the caller as the new object; CConvertDevice
    ''' passes Nothing and uses the return value. IsNeedTrack is read only when the source track
    ''' type is 'UserSelect'.
    ''' </summary>
    Public Shared Function ConvertItem(source As DataObjectV611.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV66s.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV66s.Device.UserAuth.CAuthSetting

        Dim ii As Integer = 0

        ' 戻り値変数の生成
        If dest Is Nothing Then dest = New DataObjectV66s.Device.UserAuth.CAuthSetting

        With dest

            ' These sections of dest are written into rather than replaced, so each must already
            ' exist on dest. The domain list is the only member replaced.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' 2012/11/05
                ' 解析シートNo.5334,5347に伴い、修正
                ' 命令系の互換切り捨てとしてv6未サポートの'DeviceAndExtServer 'をの場合、'DeviceAndServer'ではなく'Device'へ変換する
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                ' 2013-2-5
                ' 解析シートNo.8612に伴い、SourceがDeviceAndExtServer だった場合、出力先は常にDevice になる

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                ' ServerSetting is filled in place. Its scalar fields are copied as is, followed
                ' by the domain list and the function limits.
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is always replaced by a new one rather than merged, so
                    ' entries already in dest are dropped. An empty source list leaves it empty,
                    ' and the source list must not be Nothing because Count is read.
                    .ActiveDirectoryDomainInfoList = New DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For ii = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        ' Entries keep their source order, and each is a new object built by
                        ' ConvertList.
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ii)))

                    Next

                    With .FunctionLimit
                        ' The first five flags copied here are overwritten just below from the
                        ' string fields, so only the remaining flags keep these copied values. The
                        ' copy must stay before the overwrite.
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
                    End With
                End With

                '''' ServerSettingのFunctionLimit の上書き
                With source.AuthMode.ServerSetting.FunctionLimit

                    ' For example, EnablePrint2 = 'On' makes IsEnablePrint True even if the
                    ' boolean copied above was False.
                    If .EnablePrint2 = "Off" Then
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                    End If

                    If .EnablePrintSend2 = "Off" Then
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                    End If

                    If .EnableCopy2 = "Off" Then
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                    End If
                    If .EnableScan2 = "Off" Then
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                    Else
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                    End If
                    If .EnableFaxSend2 = "Off" Then
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                    End If

                End With

            End With

            With .TrackMode

                ' Copied first so that every value except 'UserSelect' passes through unchanged.
                .TrackType = source.TrackMode.TrackType

                '下の自己内コンバートもUserSelect で来ちゃったときのため、第2コンバータではTrackMode="None"にしてデータ生成
                '↓はつまり、コンバート前の時点ではUserSelectだけど、トラック利用機能するの？と聞かれて、それに依存するからする、しないのいずれかを選択、IsNeedTrackに表す。
                '2012/01/25 add
                '---------------------------
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
                '---------------------------


            End With

            ' Public-user identity, password and track fields are copied as is. TargetTrackType
            ' gets no resolution like the one applied to TrackMode.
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

                ' 設定メニュー初期表示が総枚数制限          ' 2012/04/16
                ' 枚数制限はv5上では、総枚数制限なので
                '
                With .TotalPrint
                    ' The total-print limit and the separate black-and-white and colour limits
                    ' below are each copied as is; none is derived from another.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'VersionUp 要素変更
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
                '
                'VersionUp 要素変更 End

                With .ColorSend
                    ' Only IsSend is carried over for colour sending.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' Unlike the server-setting limits, these public-user function limits are
                    ' copied as is, with no 'Off' conversion.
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

    '2012/01/06 add
    Public Shared Function ConvertList(source As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        ' Returns a new item that copies only Index, Entry and ActiveDirectoryDomain; the source
        ' is left unchanged.
        Dim Item As New DataObjectV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With Item
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return Item
    End Function


End Class
End Namespace
