' Converts the shared authentication settings from the V55 model into the V74 model. ConvertItem
' fills the destination's common mode, authentication mode with its server settings and function
' limits, track mode and public user settings, mostly by direct assignment. It calls ConvertList
' once per Active Directory domain entry. Three places translate instead of copying: a
' DeviceAndServer authentication type is replaced by the default type, five server function-limit
' flags are overridden from companion string fields, and a UserSelect track type is resolved from
' IsNeedTrack. Nested destination objects are written in place, so the V74 constructors must
' supply them.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V55toV74.UserAuth
    Public Class CAuthSetting

#Region "変換関連処理"
        ''' <summary>
        ''' 認証共通設定データ変換処理
        ''' </summary>
        ''' <param name="source">変換元認証共通設定データ</param>
        ''' <param name="dest">変換先認証共通設定データ</param>
        ''' <returns>認証共通設定データ変換処理の変換結果</returns>
        ''' <remarks>認証共通設定データ変換処理を行います。</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting

            ' Loop index for the Active Directory domain list below.
            Dim count As Integer = 0

            '' コンストラクタ生成
            If dest Is Nothing Then
                ' A passed object is refilled and keeps any fields this method does not assign.
                ' DataDatatoV74 passes Nothing, so its result is always new.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' ---------------------------
                '　Common
                ' ---------------------------

                With .CommonMode
                    .LimitAction = source.commonMode.limitAction
                    .IsNoAuthPrintOn = source.commonMode.isNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.commonMode.isNoAuthPullScanOn
                End With

                ' ---------------------------
                '　認証方式
                ' ---------------------------

                With .AuthMode

                    ' DeviceAndServer is not carried over as such; it collapses to the single type
                    ' held in defaultAuthType. Every other authType string is copied unchanged.
                    If (source.authMode.authType = "DeviceAndServer") Then
                        .AuthType = source.authMode.defaultAuthType
                    Else
                        .AuthType = source.authMode.authType
                    End If

                    .IsListOn = source.authMode.isListOn
                    .AssignedAuthUser = source.authMode.assignedAuthUser
                    .IsPublicUser = source.authMode.isPublicUser
                    .IsBoxAdmin = source.authMode.isBoxAdmin

                    '' サーバー設定
                    With .ServerSetting
                        ' Some source member names differ only in letter case, such as
                        ' serverSetting and activeDirectoryDomain. Visual Basic resolves names
                        ' case-insensitively, so they refer to the same members.
                        .ServerType = source.authMode.serverSetting.ServerType
                        .ActiveDirectoryDomain = source.authMode.serverSetting.activeDirectoryDomain
                        .NtlmDomain = source.authMode.serverSetting.NtlmDomain
                        .NdsTree = source.authMode.serverSetting.NdsTree
                        .NdsContext = source.authMode.serverSetting.NdsContext
                        .AuthenticationWithPassword = source.authMode.serverSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.authMode.serverSetting.DefaultActiveDirectoryDomain
                        '' Active Directory追加領域
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is replaced by a new one. Each source entry is converted
                        ' on its own, in index order, and an empty source list leaves the new list
                        ' empty.
                        For count = 0 To source.authMode.serverSetting.activedirectoryDomainInfoList.Count - 1
                            .activedirectoryDomainInfoList.Add(ConvertList(source.authMode.serverSetting.activedirectoryDomainInfoList(count)))
                        Next
                        '' 機能制限
                        With .FunctionLimit
                            ''新規項目(PS名称：ADA Enableの修正)
                            .IsEnablePrint = source.authMode.serverSetting.FunctionLimit.IsEnablePrint
                            ' The copies for Print, Scan, PrintSend, Copy and FaxSend are
                            ' provisional, because the block below overwrites those five from the
                            ' string fields. Box, ScanToUsb, manual address input, AuthDevice,
                            ' MobilePrint, UsbRead and WebBrowser keep the values copied here.
                            .IsEnableScan = source.authMode.serverSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.authMode.serverSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.authMode.serverSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.authMode.serverSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.authMode.serverSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.authMode.serverSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.authMode.serverSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.authMode.serverSetting.FunctionLimit.IsEnableAuthDevice
                            ''新規項目追加 AddcUサポート
                            .IsEnableMobilePrint = source.authMode.serverSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.authMode.serverSetting.FunctionLimit.IsEnableUsbRead
                            ''新規項目追加
                            .IsEnableWebBrowser = source.authMode.serverSetting.FunctionLimit.IsEnableWebBrowser

                            ' Only the string Off disables a feature; any other value enables it.
                            ' For example, IsEnablePrint copied as True with EnablePrint2 = Off
                            ' ends False, and IsEnablePrint False with EnablePrint2 = On ends
                            ' True. This block must stay after the copies above, or those copies
                            ' would undo it. The With targets the source, so the destination is
                            ' reached through its full path.
                            With source.authMode.serverSetting.FunctionLimit
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.serverSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With

                        End With
                    End With

                End With

                ' ---------------------------
                '　トラック方式
                ' ---------------------------

                With .TrackMode
                    'TrackTypeの値の場合分けを行う
                    .TrackType = source.TrackMode.TrackType
                    'TrackTypeの値がUserSelectの場合
                    If (.TrackType = "UserSelect") Then
                        ' UserSelect is resolved into a fixed type: OnWithUserAuthentication when
                        ' IsNeedTrack is True, otherwise None. Every other TrackType passes
                        ' through as copied, and TrackType is the only TrackMode field set.
                        If IsNeedTrack = True Then
                            'IsNeedTrackがTrueの場合は置換する
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            'IsNeedTrackがFalseの場合は置換する
                            .TrackType = "None"
                        End If
                    End If

                End With

                ' ---------------------------
                '　権限者設定データ
                ' ---------------------------

                With .PublicUserSetting

                    ' Public user fields, including the password, are copied exactly as the source
                    ' stores them.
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

                    ' The total, black-and-white and colour print limits are copied value for
                    ' value into the destination's existing sub-objects. No limit is recalculated
                    ' or checked against the others.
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

                    ' Colour send carries only its IsSend flag.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    '' 機能制限
                    With .FunctionLimit
                        ''ASIロール
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Unlike the server function limits, these public-user Enable values are
                        ' copied straight across with no Off override.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        ''新規項目(PS名称：ADA Enableの修正)
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        ''新規項目追加 AddcUサポート
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        ''新規項目追加
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                End With

            End With
            ' This is the same object left in the ByRef dest, so callers may use either.
            Return dest
        End Function

        ''' <summary>
        ''' 認証サーバー設定データのリスト変換処理
        ''' </summary>
        ''' <param name="source">変換元Active Directoryドメイン設定データリスト</param>
        ''' <returns>Active Directoryドメイン設定データリスト変換処理の結果</returns>
        ''' <remarks>Active Directoryドメイン設定データリスト変換処理を行います。</remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain entry rather than a list. A new V74 object receives the
            ' entry's Index, Entry and domain name.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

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
