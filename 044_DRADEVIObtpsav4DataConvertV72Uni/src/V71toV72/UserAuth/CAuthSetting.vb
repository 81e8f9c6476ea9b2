' Converts the V71 user-authentication settings into the V72 CAuthSetting. ConvertItem fills dest
' section by section: common mode, authentication mode with its server settings and function
' limits, track mode, and public user. It copies most values directly but rewrites three kinds: a
' combined DeviceAndServer auth type, five server function limits taken from string fields, and a
' UserSelect track type. ConvertList turns each Active Directory domain entry into a new V72 entry
' and is called once per entry while the server settings are filled. Besides the source, only
' IsNeedTrack influences the values written.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V71toV72.UserAuth

    Public Class CAuthSetting


        ''' <summary>
        ''' 認証情報変換関数
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="IsNeedTrack">対応機種:変換先機種でBulkトラック切替えに対応している場合、対応していない場合true</param>
        ''' <returns>変換後の内容</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting, _
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting, _
                             ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            ' dest is ByRef: a Nothing argument is replaced by a new instance, which the caller
            ' sees both through the argument and through the return value. Every nested section
            ' written below (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
            ' PublicUserSetting and its counters) is used without being created, so it must
            ' already exist on dest.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting()
            End If

            With dest

                '端末機能制限情報
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証モード
                With .AuthMode

                    'ローカル認証／端末認証／サーバー認証／取得データ：DeviceAndServer
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' The combined DeviceAndServer value is collapsed to the source's
                        ' DefaultAuthType. For example, AuthType DeviceAndServer with
                        ' DefaultAuthType X gives X. Any other AuthType is copied unchanged, and
                        ' DefaultAuthType is then not read.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' The remaining auth mode flags and the assigned auth user are copied
                    ' directly, whatever AuthType was chosen above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '認証サーバー設定

                    With .ServerSetting
                        ' Server type, domains, tree, context, password use and default domain are
                        ' copied as they are; only the domain list and the function limits below
                        ' need extra handling.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '------ACTIVE DIRECTORY DOMAIN用コレクション-------
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The list was just replaced by an empty one, so entries from an existing
                        ' dest are discarded. Each source entry is converted by ConvertList and
                        ' appended in source order, so source index i becomes dest index i.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        '認証サーバー機能制限
                        With .FunctionLimit
                            ' Of these fourteen direct copies, IsEnablePrint, IsEnableScan,
                            ' IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are overwritten
                            ' just below from the string fields. Only the remaining nine come
                            ' straight from their Boolean counterparts.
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

                            'オフの場合も考慮して変換する
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'プリント
                                If .EnablePrint2 = "Off" Then
                                    ' Inside this With the implicit object is the source, so the
                                    ' destination must be named in full. Only the value Off
                                    ' disables the function; any other value, including an empty
                                    ' or Nothing string, enables it. Example: EnablePrint2 = Off
                                    ' gives False even when IsEnablePrint was True, and
                                    ' EnablePrint2 = On gives True.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                'プリントからのメールボックス送信 
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                'コピー
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                'スキャン
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                'FAX送信
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With
                            
                        End With

                    End With

                End With

                'トラック切替条件
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    'ユーザー選択＊機能をOFFにする
                    If .TrackType = "UserSelect" Then
                        ' UserSelect is never carried over. With IsNeedTrack True it becomes
                        ' OnWithUserAuthentication, and with False it becomes None; every other
                        ' track type stays as copied from the source.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'パブリックユーザー設定 
                With .PublicUserSetting
                    ' These values are copied verbatim, including Password and OverWritePassword;
                    ' nothing in this section is validated or transformed.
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

                    ' Only IsSend is copied from ColorSend; any other member of the V72 ColorSend
                    ' keeps its existing value.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    'パブリックユーザー機能制限 
                    With .FunctionLimit
                        ' Unlike the server function limits above, the public user's print, scan,
                        ' print-send, copy and fax values are copied directly with no Off
                        ' translation.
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

            ' The same object written above is returned, so callers may use either this value or
            ' the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        ''' アクティブディレクトリドメイン情報変換関数
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後の内容</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Builds a new V72 entry from the three shared members Index, Entry and
            ' ActiveDirectoryDomain. The source entry is only read, and a Nothing source fails on
            ' the first member access.
            Return New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() _
            With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

        End Function

    End Class

End Namespace
