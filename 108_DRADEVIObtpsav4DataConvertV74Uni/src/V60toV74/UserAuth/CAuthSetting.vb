' Converts V60 user-authentication settings into the V74 model. ConvertItem copies the common
' mode, the authentication mode with its server settings and domain list, the tracking mode and
' the public-user settings, and applies three rules on the way: a combined device-and-server type
' becomes its default type, the V60 text function-limit values decide five server flags, and a
' user-selected tracking mode is fixed by the caller's flag. ConvertList turns one domain entry
' into a new V74 entry for the domain list.
Namespace V60toV74.UserAuth
Public Class CAuthSetting

    '################################################################################
    '# Name       : ConvertItem()
    '# Contents   : AuthSetting converter
    '# Date       : 2010/04/22
    '# Update     :
    '################################################################################
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting _
                                       , ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting
        Dim I As Integer = 0
        ' Only the top object is created here; every nested part written below (CommonMode,
        ' AuthMode with its ServerSetting and FunctionLimit, TrackMode, PublicUserSetting with its
        ' limits) must already exist on dest, and the matching parts must exist on source.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting
        With dest
#Region "CommonMode"
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
#End Region

#Region "AuthMode"
            With .AuthMode
                ' The combined value is not carried over: when the source says DeviceAndServer,
                ' dest takes whatever DefaultAuthType holds, and any other type is copied
                ' unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' Server fields are copied unchanged, including the default domain, before the
                ' domain list is rebuilt.
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The list is replaced with a new one, so entries already on dest are dropped;
                    ' the source list must not be Nothing, and an empty source leaves an empty
                    ' list.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For I = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(I)))
                    Next

                    ' FunctionLimit first receives every flag straight from the source; five of
                    ' them are then decided again below from the text values.
                    With .FunctionLimit

                        'V50からの機能到着のため、ボックス、USBへのスキャン設定のフラグを追加
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb     'V60
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice   'V60
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint 'V60
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead         'V61 会計プラグイン制限
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser   'V61 ウェブブラウザー制限
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload   'V61 ウェブブラウザー制限
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload  'V61 ウェブブラウザー制限
                        'V60で追加された「有効（要パスワード）」機能制限設定値は各々の機能を有効扱いとする
                        Dim from As DataObjectV60.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                        ' These five checks must stay after the plain copies above, because they
                        ' overwrite IsEnablePrint, IsEnablePrintSend, IsEnableCopy, IsEnableScan
                        ' and IsEnableFaxSend, so the values copied earlier for those five have no
                        ' effect on the result. Only the exact text Off gives False: EnableCopy2 =
                        ' "Off" makes IsEnableCopy False even when the V60 IsEnableCopy was True,
                        ' and any other text gives True. A Nothing string compares as empty in
                        ' Visual Basic, so it also gives True.
                        If from.EnablePrint2 = "Off" Then
                            ' dest.AuthMode.ServerSetting.FunctionLimit is the same object the
                            ' surrounding With block refers to, so these writes land on the flags
                            ' set just above.
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If from.EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If from.EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If from.EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If from.EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                    End With
                End With
            End With
#End Region

#Region "TrackMode"
            With .TrackMode
                ' The source tracking type is copied first and then only UserSelect is rewritten;
                ' all other types pass unchanged.
                .TrackType = source.TrackMode.TrackType
                '2023.03.15 User設定から引き上げる場合追跡はユーザー選択としているので引き上げ設定がある場合は追跡On
                'もともと追跡ONならユーザー選択なし、もともと追跡OFFならなしにする
                If .TrackType = "UserSelect" Then '(User設定に同期有なし) User Select
                    ' Worked cases: UserSelect with IsNeedTrack True becomes
                    ' OnWithUserAuthentication, and UserSelect with IsNeedTrack False becomes
                    ' None; DataDatatoV74 passes the app option's BulkFunctionConvertUserSelect as
                    ' this flag.
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
#End Region

#Region "PublicUserSetting"
            With .PublicUserSetting
                ' Public-user data is copied member by member with no conversion; the password is
                ' taken over as stored in the source.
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

                ' Each limit value is copied together with its on/off flag, so a V60 limit and its
                ' switch stay paired in V74.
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
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                ' Unlike the server function limits above, the public-user limits take the V60
                ' EnablePrint-style values directly, with no Off rule applied.
                With .FunctionLimit
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb             'V60
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice           'V60
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint         'V60
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead                 'V61 会計プラグイン制限
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser           'V61 ウェブブラウザー制限
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload           'V61 機能拡張：File Utility連動
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload       'V61 機能拡張：File Utility連動
                End With
            End With
#End Region
        End With
        ' The same instance that was filled, either the caller's or the one created above.
        Return dest

    End Function
    '################################################################################
    '# Name       : ConvertList()
    '# Contents   : CActiveDirectoryDomainInfo collection converter
    '#            : <CActiveDirectoryDomainInfoCollection>
    '#            :     <sourceList>Source data.</sourceList>
    '#            :     <objectList>Destinate data</objectList>
    '# Date       : 2010/05/31
    '# Update     : 
    '################################################################################
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Only Index, Entry and ActiveDirectoryDomain are carried over, and the other members of
        ' the new entry keep their defaults; a new object per call means the V60 and V74 lists
        ' never share an entry.
        Return New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index,
                                                                                                                    .Entry = source.Entry,
                                                                                                                    .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                                                                                                                    }
    End Function
End Class
End Namespace
