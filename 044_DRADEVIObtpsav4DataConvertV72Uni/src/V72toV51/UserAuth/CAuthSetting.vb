' Converts a V72 user authentication setting into its V51 form. ConvertItem fills dest in
' sections: common mode, auth mode with its server settings and domain list, track mode, and
' public user setting. Each domain list entry goes through ConvertList. Most values are copied
' unchanged, with three rules that alter them. The "DeviceAndExtServer" auth type becomes
' "Device". The "UserSelect" track type becomes one of two V51 values chosen by IsNeedTrack. The
' public user's V72 string function limits override the boolean function flags and set the colour,
' black-and-white and colour send switches. Those string-based steps come after the plain copies,
' so their results are the ones that remain.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V72toV51.UserAuth

    ''' <summary>ファンクションクラス</summary>
    Public Class CAuthSetting

        ''' <summary>ファンクション変換メソッド</summary>
        ''' <param name="source">ベース(V72)ファンクションクラス</param>
        ''' <param name="dest">変換先(V51)ファンクションクラス</param>
        ''' <returns>変換結果の(V51)ファンクションクラス</returns>
        ''' <remarks>変換先(V51)へ変換</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting, _
                                                     ByVal IsNeedTrack As Boolean) As DataObjectV51.Device.UserAuth.CAuthSetting

            ' When dest is Nothing a new V51 setting is created, and because dest is ByRef the
            ' caller's variable is replaced as well.
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.CAuthSetting
            ' This counter serves only the domain list loop below.
            Dim i As Integer = 0
            With dest
                '共通設定
                With .CommonMode
                    ' The common mode values are copied unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                End With
                '認証
                With .AuthMode
                    '認証方式
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' "DeviceAndServer" is kept as is, which is the same result the Else
                        ' branch would give.
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        ' Only the exact value "DeviceAndExtServer" is changed, and it becomes
                        ' "Device".
                        .AuthType = "Device"
                    Else
                        ' Every other auth type, including Nothing, passes through unchanged.
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn


                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    '認証方式 サーバ設定
                    With .ServerSetting
                        ' The server settings are copied value for value with no mapping.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is rebuilt from scratch, dropping anything dest held.
                        ' Entries are converted in source order. An empty source list runs the
                        ' loop from 0 to -1 and leaves the list empty.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        ' The server function limits are copied straight across. Unlike the public
                        ' user limits below, no string-based override is applied to them.
                        With .FunctionLimit
                            .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                            .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                            .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                            .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                            .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        End With
                    End With
                End With


                'トラック確認
                With .TrackMode
                    ' The V72 track type is copied first, and the test below reads the copied
                    ' value on dest.
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is remapped; every other track type stays as copied.
                    If .TrackType = "UserSelect" Then
                        'V7.2 ⇒ V5.1に跨った場合、カウンタ制限なし/ユーザ認証ありで変換する
                        If IsNeedTrack Then
                            ' For example, a source of "UserSelect" with IsNeedTrack True gives
                            ' "OnWithUserAuthentication".
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            ' A source of "UserSelect" with IsNeedTrack False gives "None".
                            .TrackType = "None"
                        End If
                    End If
                End With


                'パブリックユーザ
                With .PublicUserSetting
                    ' The public user identity, password and track fields are copied unchanged.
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
                    'トータルプリント数
                    With .TotalPrint
                        ' The total print counter and its limit switch are copied as they stand.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '白黒印刷枚数制限
                    With .BwPrint
                        ' The IsPrint value copied here is replaced below by the rule based on the
                        ' print, print send and copy strings.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラー印刷枚数制限
                    With .ColorPrint
                        ' The IsPrint value copied here is also replaced below by that same rule.
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー送信枚数制限
                    With .ColorSend
                        ' IsSend is copied here but is then set again below from the scan and fax
                        ' send strings.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'ファンクション制限
                    With .FunctionLimit
                        ' Five of these flags are overwritten below from the V72 string fields:
                        ' print, scan, print send, copy and fax send. The other flags keep the
                        ' values copied here.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With

                    ' This is a local alias for the source's public user limit object, used to
                    ' read the V72 string values.
                    Dim srcParameter As DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit
                    '------------------
                    ' Print(String)
                    '------------------
                    If srcParameter.EnablePrint2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                    End If
                    '--------------------
                    ' PrintSend(String)
                    '--------------------
                    If srcParameter.EnablePrintSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                    End If
                    '-----------------
                    ' Copy
                    '-----------------
                    If srcParameter.EnableCopy2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                    End If
                    '-----------------
                    ' Scan[Send]
                    '-----------------
                    If srcParameter.EnableScan2 = "Off" Then
                        ' Scan is switched off only when its string is exactly "Off".
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                    End If
                    '-----------------
                    ' FaxSend(String)
                    '-----------------
                    If srcParameter.EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                    End If


                    '-----------------------------------------
                    ' ColorPrint,BWPrintのOnOffを設定する
                    '-----------------------------------------
                    'Print,PrintSend,Copyのいずれかが"All"
                    If srcParameter.EnablePrint2 = "All" OrElse srcParameter.EnablePrintSend2 = "All" OrElse srcParameter.EnableCopy2 = "All" Then
                        ' An "All" in any of the three strings takes priority over "BlackOnly".
                        ' For example, Print "BlackOnly" and Copy "All" turn both colour and
                        ' black-and-white printing on.
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                        'Print,PrintSend,Copyのいずれかが"BlackOnly"
                    ElseIf srcParameter.EnablePrint2 = "BlackOnly" OrElse srcParameter.EnablePrintSend2 = "BlackOnly" OrElse srcParameter.EnableCopy2 = "BlackOnly" Then
                        ' When none of the three is "All" but at least one is "BlackOnly", only
                        ' black-and-white printing is allowed.
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        ' Otherwise both are off, for example when all three strings are "Off".
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If


                    '------------------------------------------
                    ' ColorSendのOnOffを設定する
                    '------------------------------------------
                    If srcParameter.EnableScan2 = "Off" AndAlso srcParameter.EnableFaxSend2 = "Off" Then
                        ' Colour send is off only when scan and fax send are both "Off". For
                        ' example, Scan "Off" with Fax "BlackOnly" still gives IsSend True.
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                    ' This clears only the local alias; the source object is left untouched.
                    srcParameter = Nothing
                End With

            End With

            ' This returns the same object the caller's dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Converts one domain list entry by copying its index, entry and domain name into a new
        ''' V51 object.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, _
                                                                                                 .Entry = source.Entry, _
                                                                                                 .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function


    End Class

End Namespace
