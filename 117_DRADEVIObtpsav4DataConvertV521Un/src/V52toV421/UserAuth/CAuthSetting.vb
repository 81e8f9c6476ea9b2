' Copies a user-authentication setting into a target object. Along the way, several device-side
' string options ("Off", "BlackOnly", "All") become boolean allow flags, and the user-selected
' tracking mode is resolved. ConvertItem walks common mode, auth mode with its server setting and
' function limits, track mode, and the public user setting. It calls ConvertList once per Active
' Directory domain entry. Several booleans are first copied and then overwritten from the string
' options. The later assignments therefore decide the result, and their order must be kept.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth

Namespace V52toV421.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so a Nothing target is replaced by a new object in the caller's variable
        ''' too. IsNeedTrack matters only when the source track type is "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, _
                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) _
                        As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
            ' Loop counter for the Active Directory domain list below.
            Dim index As Integer = 0
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
            With dest

                '9.1.5.2 "CommonMode"
                '共通モード設定
                With .CommonMode
                    ' Common mode settings are copied unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '9.1.5.3 "AuthMode"
                '認証モード設定
                With .AuthMode
                    'field is value rows of combobox at screen.
                    '対象は "AuthType" のコンボボックスです.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' "DeviceAndServer" is not carried over as is: the source's
                        ' DefaultAuthType takes its place. Any other auth type is copied
                        ' unchanged.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    '"IsListOn"
                    .IsListOn = source.AuthMode.IsListOn
                    '"AssignedAuthUser"
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    '"IsPublicUser"
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    '"IsBoxAdmin"
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '9.1.5.8 "ServerSetting"
                    With .ServerSetting
                        'サーバ認証設定 
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        '"ActiveDirectoryDomain"
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        '"NtlmDomain"
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        '"NdsTree"
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        '"NdsContext"
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        '"AuthenticationWithPassword"
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '"DefaultActiveDirectoryDomain"
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '"ActiveDirectoryDomainInfoList"
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The target list is replaced by a new one, and every source entry goes
                        ' through ConvertList, so each target entry is a new object. An empty
                        ' source list gives an empty target list.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count() - 1
                            ' Entries are added in source index order, so their positions match
                            ' the source.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        '9.1.5.5 "FunctionLimit"
                        ' Function制限設定
                        With .FunctionLimit
                            '"IsEnablePrint"
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            '"IsEnableScan"
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            '"IsEnablePrintSend"
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            '"IsEnableCopy"
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            '"IsEnableFaxSend"
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            '"IsEnableBox"
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            '"IsEnableScanToUsb"
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            '"IsEnableAddressManualInput"
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With
                        ' These five checks overwrite the booleans just copied. Only the exact
                        ' string "Off" gives False; any other value, including "BlackOnly", "All"
                        ' or an unexpected string, gives True. For example, EnableScan2
                        ' "BlackOnly" sets IsEnableScan True. Box, scan-to-USB and manual address
                        ' input keep their copied values.
                        Select Case source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2
                            Case "Off"
                                ' The full dest path names the same FunctionLimit object the
                                ' enclosing With blocks point at.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Case Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End Select
                        ' Same rule for print-send: only "Off" denies it.
                        Select Case source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2
                            Case "Off"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Case Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End Select
                        ' Same rule for copy.
                        Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2
                            Case "Off"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Case Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End Select
                        ' Same rule for scan.
                        Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableScan2
                            Case "Off"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Case Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End Select
                        ' Same rule for fax send.
                        Select Case source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2
                            Case "Off"
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Case Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End Select

                    End With

                End With
                '9.1.5.4 "TrackMode"
                ' 部門管理モード設定
                With .TrackMode
                    ' The source track type is copied first and then tested, so every value except
                    ' "UserSelect" passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            ' For example, "UserSelect" with IsNeedTrack True becomes
                            ' "OnWithUserAuthentication", and with IsNeedTrack False it becomes
                            ' "None".
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '9.1.5.14 "PublicUserSetting"
                With .PublicUserSetting
                    '"AuthNo"
                    .AuthNo = source.PublicUserSetting.AuthNo
                    '"UserType"
                    .UserType = source.PublicUserSetting.UserType
                    '"Address"
                    .Address = source.PublicUserSetting.Address
                    '"UserName"
                    .UserName = source.PublicUserSetting.UserName
                    '"OverWritePassword"
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    '"Password"
                    .Password = source.PublicUserSetting.Password
                    '"TargetTrackType"
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    '"TrackID"
                    .TrackID = source.PublicUserSetting.TrackID
                    '"TrackName"
                    .TrackName = source.PublicUserSetting.TrackName
                    '"IconID"
                    .IconID = source.PublicUserSetting.IconID
                    '9.1.5.14.3 "TotalPrint"
                    '全カラー+モノクロカラー印刷回数制限
                    With .TotalPrint
                        'この印刷回数<=0で印刷するには、デバイス側に全カラー　+　モノクロカラー印刷回数制限に0を設定します。
                        '"Limit"
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        'field is value rows of checkbox at screen.
                        '"IsLimitOn"
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '9.1.5.14.4 "BwPrint"
                    With .BwPrint
                        'モノクロ印刷回数制限
                        '"IsLimitOn"
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        'Unity規約-9.1.5とAPI規約修正依頼.xlsの9.1.5.19 BwPrintClass項目のPrint;FancySettingのAllow印刷も変更
                        '"IsPrint"
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        '"Limit"
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '9.1.5.14.5 "ColorPrint"
                    With .ColorPrint
                        'フルカラー or 2色カラー印刷回数制限
                        '"IsLimitOn"
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        'Unity規約-9.1.5とAPI規約修正依頼.xlsの9.1.5.20 ColorPrintClass項目のPrint;FancySettingのAllow印刷も変更
                        '"IsPrint"
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        '"Limit"
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '9.1.5.14.6 "ColorSend"
                    'カラー送信
                    With .ColorSend
                        '"IsSend"
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    '9.1.5.14.7 "FunctionLimit"
                    With .FunctionLimit
                        '"IsEnablePrint"
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        '"IsEnableScan"
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        '"IsEnablePrintSend"
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        '"IsEnableCopy"
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        '"IsEnableFaxSend"
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        '"IsEnableBox"
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        '"IsEnableAddressManualInput"
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        '"IsEnableScanToUsb"
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With

                    ' The public user's function limits follow the same rule as the server
                    ' setting's: only "Off" gives False. These values replace the booleans copied
                    ' just above, and box, manual address input and scan-to-USB keep their copied
                    ' values.
                    Select Case source.PublicUserSetting.FunctionLimit.EnablePrint2
                        Case "Off"
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Case Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                    End Select
                    ' Print-send: only "Off" denies it.
                    Select Case source.PublicUserSetting.FunctionLimit.EnablePrintSend2
                        Case "Off"
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Case Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                    End Select
                    ' Copy: only "Off" denies it.
                    Select Case source.PublicUserSetting.FunctionLimit.EnableCopy2
                        Case "Off"
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Case Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                    End Select
                    ' Scan: only "Off" denies it.
                    Select Case source.PublicUserSetting.FunctionLimit.EnableScan2
                        Case "Off"
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Case Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                    End Select
                    ' Fax send: only "Off" denies it.
                    Select Case source.PublicUserSetting.FunctionLimit.EnableFaxSend2
                        Case "Off"
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Case Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                    End Select

                    ' Both IsPrint flags are derived from the print, print-send and copy options,
                    ' replacing the values copied earlier. Any "All" among them allows both color
                    ' and black-and-white; failing that, any "BlackOnly" allows black-and-white
                    ' only. Otherwise both are denied. Example: Print "Off", PrintSend "BlackOnly"
                    ' and Copy "Off" give ColorPrint False and BwPrint True. All three "Off" give
                    ' both False.
                    If source.PublicUserSetting.FunctionLimit.EnablePrint2 = "All" OrElse _
                        source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All" OrElse _
                        source.PublicUserSetting.FunctionLimit.EnableCopy2 = "All" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ElseIf source.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly" OrElse _
                        source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly" OrElse _
                        source.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        ' This branch is reached only when none of the three options is "All", so
                        ' "All" wins over "BlackOnly" when both appear.
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        ' An unexpected string in all three options also lands here, because only
                        ' "All" and "BlackOnly" grant printing.
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If

                    ' Color sending is denied only when scan and fax send are each "Off" or
                    ' "BlackOnly". For example, scan "Off" with fax "All" still allows it. This
                    ' replaces the IsSend value copied earlier.
                    If (source.PublicUserSetting.FunctionLimit.EnableScan2 = "Off" OrElse source.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly") AndAlso _
                        (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off" OrElse source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly") Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        ' IsSend depends on scan and fax send only; print-send has no part in it.
                        ' An unexpected string in either option also allows sending, since only
                        ' "Off" and "BlackOnly" count as denial.
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                End With
            End With
            ' The returned object is the same one left in dest.
            Return dest

        End Function
        ''' <summary>
        ''' Converts a single domain entry rather than a list. It creates a new
        ''' CActiveDirectoryDomainInfo on each call and copies its index, entry flag and domain
        ''' name, leaving the source entry untouched.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim destList As CActiveDirectoryDomainInfo = New CActiveDirectoryDomainInfo
            With destList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return destList
        End Function

    End Class
End Namespace
