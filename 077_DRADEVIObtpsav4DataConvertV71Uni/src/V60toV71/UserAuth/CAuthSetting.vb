' Converts the V60 user authentication settings to the V71 form. ConvertItem copies the common
' mode, the auth mode with its server setting and function limits, the track mode and the public
' user setting into a V71 object, calling ConvertList once per Active Directory domain entry. Most
' values are copied directly, but three groups are rewritten: a "DeviceAndServer" auth type
' becomes the default auth type, five server-side function-limit flags are re-derived from their
' string counterparts, and a "UserSelect" track type is resolved by the IsNeedTrack argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V60toV71.UserAuth

    ''' <summary>
    ''' CAuthSettingデータのデータ変換を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSettingオブジェクト
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsNeedTrack">TrackTypeがUserSelectの場合 True: OnWithUserAuthentication、False: None</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV71.Device.UserAuth.CAuthSetting
            ' Loop index for copying the Active Directory domain list.
            Dim listCount As Integer = 0

            ' Reuses a caller-supplied object or creates one when dest is Nothing; because dest is
            ' ByRef, the caller's variable receives the new object too. Sub-objects such as
            ' CommonMode and AuthMode are filled in place, not replaced.
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.CAuthSetting

            With dest
                'CommonModeプロパティの格納
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthModeのプロパティの格納
                With .AuthMode
                    ' Only the value "DeviceAndServer" is replaced, by
                    ' source.AuthMode.DefaultAuthType; every other auth type is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'ServerSettigを格納する場合(V71ServerSettingを設定。そのまま格納)
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '7.1追加メソッドのコピー
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '7.1追加メソッドのコピー
                        .ActiveDirectoryDomainInfoList = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V71 domain list is first replaced with a new empty list, so entries
                        ' already in dest are dropped; each source entry is then converted by
                        ' ConvertList and appended in the same order, so two source domains give
                        ' two V71 entries at indices 0 and 1.
                        For listCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(listCount)))
                        Next

                        'FunctionLimitのデータコピー
                        With .FunctionLimit
                            ' These boolean flags are copied first, but five of them (print, scan,
                            ' print send, copy, fax send) are overwritten below from the string
                            ' fields, so for those five the values copied here do not reach the
                            ' result.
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

                            ' EnablePrint ,EnablePrintSend, EnableCopy, EnableScan, EnableFaxSend を文字列型から真偽値型へパース
                            Dim plimit As DataObjectV60.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit

                            ' Each string flag is tested against "Off" alone: "Off" gives False
                            ' and any other value gives True. For example IsEnablePrint False with
                            ' EnablePrint2 "On" ends as True. The dest.AuthMode path names the
                            ' same object as the enclosing With .FunctionLimit.
                            If plimit.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            ' Same rule for print send: only "Off" disables it.
                            If plimit.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If plimit.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If plimit.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            ' Fax send is the last of the five re-derived flags; the remaining
                            ' server-side flags keep the values copied above.
                            If plimit.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With
                    End With
                End With

                'TrackModeのコピー
                With .TrackMode
                    ' The track type is copied first and then checked; only "UserSelect" is
                    ' rewritten, to "OnWithUserAuthentication" when IsNeedTrack is True and to
                    ' "None" when it is False, so a "UserSelect" source never survives into the
                    ' result.
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack = True) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '共有ユーザー情報の格納
                With .PublicUserSetting
                    ' Public user fields are copied one to one, including the stored password and
                    ' the OverWritePassword flag; no value is checked or transformed.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    '共有ユーザーIconIDもコピーする
                    .IconID = source.PublicUserSetting.IconID
                    ' Print counters are copied into the nested objects dest already has, keeping
                    ' each IsLimitOn flag paired with its Limit; for example a source BwPrint with
                    ' IsLimitOn True and Limit 100 yields the same pair in V71.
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
                        'デバイス内の設定に基づいて各制限をコピーする。
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Unlike the server-side limits above, the public user's print, scan,
                        ' print send, copy and fax send values are assigned directly, with no
                        ' "Off" check.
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
            ' Returns the same object that is left in dest.
            Return dest
        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfoを変換
        ''' </summary>
        ''' <param name="source">コピー元のデータ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim item As New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Each call creates a new V71 entry and copies Index, Entry and the domain name, so
            ' each converted entry is a separate object from its source.
            item.Index = source.Index
            item.Entry = source.Entry
            item.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return item
        End Function

    End Class

End Namespace
