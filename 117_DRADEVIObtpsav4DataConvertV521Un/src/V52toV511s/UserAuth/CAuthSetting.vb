' Copies user-authentication settings from one V521 CAuthSetting into another and rewrites some
' fields along the way. Most values are copied one for one into the nested objects dest already
' has, but the Active Directory domain list is rebuilt through ConvertList. After the copy, string
' permissions such as EnablePrint2 overwrite the matching boolean flags in both the server and the
' public-user function limits. For the public user, those strings also decide colour and
' black-and-white printing and colour send. A UserSelect track type is resolved to a concrete
' value using IsNeedTrack.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Namespace V52toV511s.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' source and all its nested objects are read without Nothing checks. dest may be Nothing, in
    ''' which case a new CAuthSetting is made and returned both through the ByRef parameter and as
    ''' the result. When an existing dest is passed, members not written below keep their current
    ''' values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
        Dim ii As Integer = 0
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting()
        With dest
            With .CommonMode 'コモンモード
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode 'オーセンティケーションモード
                .AuthType = source.AuthMode.AuthType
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

                    '--ミリ23から23ラ4No.100-- -----Start-----
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()
                    ' The domain list is replaced by a new one, so any entries dest already had
                    ' are dropped. Each source entry is copied into a new object by ConvertList,
                    ' keeping source order.
                    For ii = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList((ii))))
                    Next
                    '--ミリ23から23ラ4No.100-- -----End, 2013/09/02

                    With .FunctionLimit
                        ' These flags are copied first, but Print, Scan, PrintSend, Copy and
                        ' FaxSend are overwritten just below from the string fields. Only Box,
                        ' ScanToUsb, AddressManualInput, AuthDevice, MobilePrint, UsbRead and
                        ' WebBrowser keep the copied source value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        'EnablePrint2, EnablePrintSend2, EnableCopy2, EnableScan2, EnableFaxSend2(1路46,2诼8)
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the value Off turns a function off. Any other value, including
                            ' All, BlackOnly or Nothing, turns it on; for example, EnableCopy2 =
                            ' BlackOnly leaves IsEnableCopy True. The writes go through dest
                            ' explicitly because this With block refers to source.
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
            End With

            With .TrackMode
                ' TrackType is copied before the check so the UserSelect test reads the source's
                ' value; every other track type passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                ' UserSelect is resolved by the caller's flag: with IsNeedTrack True it becomes
                ' OnWithUserAuthentication, otherwise None.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            With .PublicUserSetting
                ' The public user's identity, password, track and icon fields are copied as they
                ' are, with no length or format checks applied here.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName		'半角@25文字(2010/07/01)
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                '20110606 Add Start
                '--ミリ22トナー31路75emml対応-- -----Start-----
                With .TotalPrint
                    ' The total print limit and its on flag are copied unchanged; nothing below
                    ' rewrites them.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                '--ミリ22トナー31路75emml対応-- -----End
                '20110606 Add End

                '--ミリ22フェーズ20簡易モードを追加-- -----Start-----
                With .BwPrint
                    ' For BwPrint and ColorPrint, Limit and IsLimitOn keep the source values, but
                    ' IsPrint is overwritten further down from the print, print-send and copy
                    ' strings.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                '機能制限とカラー送信は4.0と同じ仕様のため、起動ユーザー情報クラスをそのまま利用する
                With .ColorSend
                    ' This copied IsSend is always overwritten below from EnableScan2 and
                    ' EnableFaxSend2.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                '--ミリ22フェーズ20簡易モードを追加-- -----End, 2013/09/02

                '20110525 Mod End
                With .FunctionLimit
                    ' As on the server side, the copied Print, Scan, PrintSend, Copy and FaxSend
                    ' flags are overwritten just below; the other seven keep the source value.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    'EnablePrint2, EnablePrintSend2, EnableCopy2, EnableScan2, EnableFaxSend2(1路46,2诼8)
                    With source.PublicUserSetting.FunctionLimit
                        ' This uses the same rule as the server setting: only Off turns a function
                        ' off. Here the writes go to the public user's function limits.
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

                        'フルカラー/Bw許可機能制限.
                        '　→allが入っているかをチェックし、入っていたら許可する
                        'フルカラー/Bw印刷許可機能制限.
                        'フルカラー/Bwコピー許可機能制限.
                        '　→allかblackonlyかをチェックし、allが入っていたら許可する、blackonlyならフルカラーだけ無効。なければ無効
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            ' All is tested first, so All in any of print, print-send or copy
                            ' allows both colour and black-and-white printing, even if another of
                            ' them is BlackOnly. For example, EnablePrint2 = Off, EnablePrintSend2
                            ' = BlackOnly and EnableCopy2 = Off gives ColorPrint False and BwPrint
                            ' True.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ' Reached only when none of the three is All, so a single BlackOnly is
                        ' enough to keep black-and-white printing on while colour is refused.
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' Any other combination, such as all three Off, disables both colour
                            ' and black-and-white printing.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        'ScanToOther.
                        'FaxToOther.
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            ' Colour send is off only when scan and fax are each "Off" or "BlackOnly";
                            ' this overwrites the IsSend copied from source.
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            ' Colour send stays on when either scan or fax has some value other
                            ' than Off or BlackOnly. For example, EnableScan2 = All with
                            ' EnableFaxSend2 = Off gives True.
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the index, entry and domain name of one Active Directory domain entry into a new
    ''' object, so the rebuilt list shares no entries with the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim item As New CActiveDirectoryDomainInfo()
        With item
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return item
    End Function
End Class
End Namespace
