' Converts the V53 authentication settings into the V34 object in this order: common mode,
' authentication mode with its server settings, track mode, then the public-user settings. V53
' expresses function limits as strings such as "Off", "BlackOnly" or "All". The code first copies
' the boolean fields and then overwrites five of them from those strings. For the public user it
' also derives the colour print, monochrome print and colour send flags from the strings. The
' caller's IsNeedTrack flag is the only outside input, and ConvertList converts single Active
' Directory domain entries for the server settings.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV34.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V53toV34.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and filled in place: passing Nothing makes the method create it, and the
        ''' same object is both written back through the parameter and returned. Every nested part
        ''' of source is read without a null check, so source must be fully populated.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV34.Device.UserAuth.CAuthSetting
            Dim i As Int32 = 0
            If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.CAuthSetting
            With dest
                '--------------------------------------------------------
                '共通設定
                '--------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '--------------------------------------------------------
                '認証方式
                '--------------------------------------------------------
                With .AuthMode
                    'Bug 39090
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' A combined device-and-server source takes whatever DefaultAuthType the
                        ' source names, and "DeviceAndExtServer" falls back to "Device". Every
                        ' other value is copied unchanged.
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '外部サーバ設定
                    With .ServerSetting
                        ' Server settings are read directly, so source must carry ServerSetting
                        ' and its FunctionLimit.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new one built from the source
                        ' entries in index order, so entries already on dest are discarded. An
                        ' empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next
                        '機能制限
                        With .FunctionLimit
                            ' These booleans are copied first, but print, scan, print-send, copy
                            ' and fax send are overwritten just below from the string settings.
                            ' Only box, scan to USB and manual address input keep the copied
                            ' values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            Dim _FunctionLimit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                            ' Each string rule maps "Off" to False and every other value,
                            ' including "BlackOnly", "All" or Nothing, to True. Example:
                            ' EnablePrint2 = "BlackOnly" gives IsEnablePrint True here.
                            If _FunctionLimit.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If _FunctionLimit.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True

                            End If

                            If _FunctionLimit.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If _FunctionLimit.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If _FunctionLimit.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True

                            End If
                        End With
                    End With
                End With

                '--------------------------------------------------------
                '集計単位（トラック）
                '--------------------------------------------------------
                With .TrackMode
                    ' A "UserSelect" track type is replaced according to IsNeedTrack; any other
                    ' type is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If
                End With
                '--------------------------------------------------------
                '認証デフォルトユーザー
                '--------------------------------------------------------
                With .PublicUserSetting
                    ' Public-user fields are copied one to one. The IsPrint and IsSend values
                    ' copied below are later recomputed from the function limit strings.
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
                    'トータルページ
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'モノクロページ
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラーページ
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー送信
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'Bug 39929
                    With .FunctionLimit
                        ' As with the server limits, the five print, scan, print-send, copy and
                        ' fax booleans are then overwritten using the rule that only "Off" means
                        ' False.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        Dim _FunctionLimit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit
                        If _FunctionLimit.EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If _FunctionLimit.EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True

                        End If

                        If _FunctionLimit.EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If _FunctionLimit.EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If _FunctionLimit.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True

                        End If

                        ' Public-user print permission comes from the three print-type strings,
                        ' and "All" takes priority over "BlackOnly". Any "All" allows colour and
                        ' monochrome, otherwise any "BlackOnly" allows monochrome only, otherwise
                        ' neither. Example: EnablePrint2 "BlackOnly", EnablePrintSend2 "Off" and
                        ' EnableCopy2 "Off" give ColorPrint False and BwPrint True.
                        If _FunctionLimit.EnablePrint2 = "All" OrElse _FunctionLimit.EnablePrintSend2 = "All" OrElse _FunctionLimit.EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            If (_FunctionLimit.EnablePrint2 = "BlackOnly" OrElse _FunctionLimit.EnablePrintSend2 = "BlackOnly" OrElse _FunctionLimit.EnableCopy2 = "BlackOnly") Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                        End If

                        ' Colour send is turned off only when scan and fax send are both "Off".
                        ' For example, EnableScan2 "BlackOnly" with fax "Off" keeps it on.
                        If _FunctionLimit.EnableScan2 = "Off" AndAlso _FunctionLimit.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies one domain entry into a new V34 object; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
