' Converts V52 user authentication settings into V53 form. ConvertItem fills or creates the
' destination and copies the common mode, the authentication mode with its server settings, the
' track mode and the public user settings, rewriting a few string values along the way.
' ConvertList converts one Active Directory domain entry and is called once for each entry in the
' source list. The caller chooses, through the IsNeedTrack argument, how the unsupported
' UserSelect track type is mapped.
Namespace V52toV53.UserAuth
    Public Class CAuthSetting

#Region "Constructor"
        Public Shared Function ConvertItem(source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting

            Dim num As Integer = 0

            ' Because dest is ByRef, a newly created setting also reaches the caller's variable.
            ' CConvertDevice passes Nothing, so on that path a fresh object is always built.
            If dest Is Nothing Then

                dest = New DataObjectV53.Device.UserAuth.CAuthSetting()

            End If

            '-----------------------
            '設定値のコピー
            '-----------------------
            With dest

                '共通モード
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '認証方式
                With .AuthMode

                    ' A source type of "DeviceAndServer" is replaced by the source's
                    ' DefaultAuthType, so the V53 setting receives that single type in its place.
                    ' Any other value, including Nothing, is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then

                        .AuthType = source.AuthMode.DefaultAuthType

                    Else

                        .AuthType = source.AuthMode.AuthType

                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'Server設定
                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'プロパティ(コレクション).ActiveDirectoryDomain
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        ' The destination list was just replaced by a new one, so converting into
                        ' an existing dest does not duplicate entries. Each source entry is
                        ' converted by ConvertList and added in the same order.
                        For num = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(num)))

                        Next

                        '機能制限(Device)
                        With .FunctionLimit

                            ' Every flag is first copied as a Boolean. The print, print-send,
                            ' copy, scan and fax-send flags are then overwritten by the string
                            ' checks that follow, so their Boolean source values have no effect on
                            ' the result.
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

                        End With

                        '機能制限() On|Off -> True|False
                        With source.AuthMode.ServerSetting.FunctionLimit

                            ' Only the exact string "Off" turns a flag off. Any other value,
                            ' including "On", an empty string or Nothing (which VB compares as an
                            ' empty string), sets it to True. For example, EnablePrint2 = "Off"
                            ' with IsEnablePrint = True in the source still yields False.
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

                End With

                '--------------------------------------
                'ID印字設定
                '--------------------------------------
                With .TrackMode

                    ' The track type is copied first and checked afterwards, so the check below
                    ' sees the V52 value.
                    .TrackType = source.TrackMode.TrackType

                    '非対応(UserSelectの場合はOnWithUserAuthenticationに変更)
                    If .TrackType = "UserSelect" Then
                        ' UserSelect has no V53 equivalent. With IsNeedTrack True it becomes
                        ' OnWithUserAuthentication; otherwise it becomes None. From
                        ' CConvertDevice, IsNeedTrack is the application option's
                        ' BulkFunctionConvertUserSelect. Every other track type passes through
                        ' unchanged.
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                '共通グループ
                With .PublicUserSetting

                    ' Public user fields, including the password and its overwrite flag, are
                    ' copied unchanged. The limit blocks below write into the sub-objects dest
                    ' already holds.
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

                    '回数上限
                    With .TotalPrint

                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

                    End With

                    'モノクロ印刷
                    With .BwPrint

                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    'カラー印刷
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'フルカラー送信
                    With .ColorSend

                        .IsSend = source.PublicUserSetting.ColorSend.IsSend

                    End With

                    '機能制限
                    With .FunctionLimit

                        ' Unlike the server-side limits, these Enable values are copied directly
                        ' with no "Off" conversion, and the Boolean Is flags are copied alongside
                        ' them.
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

                    End With

                End With

            End With


            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V53 entry from one V52 domain entry by copying its index, entry value and
        ''' domain name. The source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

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
