' Converts V53 user-authentication settings into the V51 model. ConvertItem copies the common
' mode, the auth mode with its server and function-limit settings, the track mode and the
' public-user settings. Along the way it rewrites auth and track types that V51 handles
' differently. It also folds the V53 string-valued function limits into V51 boolean enable flags
' and color or black-and-white print and color-send flags. ConvertList converts a single Active
' Directory domain entry and is called once per entry of the source domain list.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Namespace V53toV51.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack is supplied by the caller and only affects the "UserSelect" track type.
        ''' Sections are written in a fixed order, and the public-user function-limit block must run
        ''' last among its own steps because it overwrites flags copied just before it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV51.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' As in the other converters, a Nothing dest is replaced by a new object and, through
            ' ByRef, handed back to the caller as well.
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.CAuthSetting
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' "DeviceAndServer" is kept as is. "DeviceAndExtServer" becomes "Device",
                    ' keeping device authentication without the external server. Any other value,
                    ' including Nothing, is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType 'MFP認証と外部サーバ連携
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"  'MFP認証
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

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

                        ' ActiveDirectoryDomainInfoList はコレクションにする。
                        .ActiveDirectoryDomainInfoList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V51 list is always rebuilt from scratch, so entries already in dest
                        ' are dropped. Order and count follow the source, and a Nothing source
                        ' list throws on Count.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next


                        ' 機能ごとの利用制限
                        With .FunctionLimit
                            ' The server-side function limits are copied one-to-one, with no
                            ' string-to-boolean merging; only the public-user limits below are
                            ' combined.
                            .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                            .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                            .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                            .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                            .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput

                            '機能制限で対応するかどうか保留
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        End With

                    End With
                End With

                'トラック認証、トラック情報設定
                With .TrackMode
                    ' The source type is copied first and then checked on the destination, so only
                    ' "UserSelect" is rewritten. For example, with IsNeedTrack True it becomes
                    ' "OnWithUserAuthentication", and with False it becomes "None".
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then

                        If IsNeedTrack = True Then                            '１ユーザーに１トラックの場合、OnWithUserAuthentication=1
                            .TrackType = "OnWithUserAuthentication"
                        Else                                                  'それ以外は、None = 0
                            .TrackType = "None"
                        End If

                    End If
                End With

                'パブリック ユーザー情報設定
                With .PublicUserSetting
                    ' Public-user identity, password, track and limit values are copied directly.
                    ' Print permissions and color send are then recomputed further down from the
                    ' V53 string limits.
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
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                        ' IsEnableFaxSend are assigned again further down from the Enable*2
                        ' strings, so those later values are what the result holds.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '機能制限で対応するかどうか保留
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        '異なるパラメータの統合
                        With source.PublicUserSetting.FunctionLimit

                            ' For each of the five functions, only the exact string "Off" disables
                            ' it. Any other value, including "BlackOnly" or Nothing, enables it.
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                            ' "All" on any of print, print-send or copy takes precedence over
                            ' "BlackOnly" on another. For example, EnablePrint2 "BlackOnly" with
                            ' EnableCopy2 "All" allows both color and black-and-white printing.
                            ' Only when none of the three is "All" or "BlackOnly" are both print
                            ' flags turned off.
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            'カラー送信
                            'source：スキャンtoFAX のOff=0/On=1
                            'dest：IsSend = true/false
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                ' Color send is off only when both scan and fax send are "Off".
                                ' Scan "Off" with fax "On" still gives IsSend True.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With
                    End With
                End With


            End With
            ' Returns the same object that dest now refers to.
            Return dest
        End Function

        'ActiveDirectoryDomainInfoList: class->class
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Creates a new V51 entry and copies Index, Entry and the domain name unchanged. Each
            ' call yields a distinct object, so the list built in ConvertItem shares nothing with
            ' the source.
            Dim destlist1 As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With destlist1
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return destlist1
        End Function

    End Class

End Namespace
