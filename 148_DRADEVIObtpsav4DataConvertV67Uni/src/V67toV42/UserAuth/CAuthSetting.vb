' Converts V67 user authentication settings into the V42 shape by copying the common mode, the
' authentication mode with its server settings, the track mode and the public user settings field
' by field. Where the two versions differ, V67 strings are folded into V42 values: combined auth
' types are collapsed, and the per-function "...2" strings override the copied enable flags. For
' the public user, the same strings also set the color and black-and-white print permissions and
' the color send permission. ConvertItem handles the whole object and calls ConvertList once per
' Active Directory domain entry, while the caller's IsNeedTrack decides how a user-selected track
' type is mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace V67toV42.UserAuth
    ''' <summary>
    '''     ユーザ認証設定コンバート処理(DataObject)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        '''     ユーザ認証設定コンバート処理
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト </param>
        ''' <returns>コピー先オブジェクト</returns>
        ''' <remarks>
        '''     設定情報の取得および設定を行う
        ''' </remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting, _
                                                     ByVal IsNeedTrack As Boolean) _
                                                     As bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list copy below; it has no other use.
            Dim i As Integer = 0

            ' dest is ByRef, so a new object created here also reaches the caller's variable. When
            ' the caller passes an existing object, its nested parts are overwritten in place and
            ' the same instance is returned.
            If (dest Is Nothing) Then dest = New bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode

                    ' V42 has no combined device-and-server types. "DeviceAndServer" is replaced
                    ' by the source's DefaultAuthType, and "DeviceAndExtServer" is always reduced
                    ' to "Device"; any other value is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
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

                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The V42 list is replaced with a new empty one before filling, so entries
                        ' already held by a reused dest are dropped. Source entries go through
                        ' ConvertList in index order, and the V67 list must be set because its
                        ' Count is read directly.
                        .ActiveDirectoryDomainInfoList = New bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit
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

                            ' The five V67 "...2" strings take precedence over the booleans just
                            ' copied. For print, print-send, copy, scan and fax-send, only the
                            ' exact string "Off" gives False, and every other value, including
                            ' "All", "BlackOnly" or an unset string, gives True. Box, USB, browser
                            ' and the other flags keep their copied values.
                            With source.AuthMode.ServerSetting.FunctionLimit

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
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is rewritten: with IsNeedTrack True it becomes
                    ' "OnWithUserAuthentication", with False it becomes "None", and every other
                    ' track type passes through as copied.
                    If .TrackType = "UserSelect" Then
                        'トラック選択
                        If (IsNeedTrack = True) Then
                            'ユーザー選択トラック有り設定の際は、Replace
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            'ユーザー選択トラックなし設定の際は、切りかえ(制約)
                            .TrackType = "None"
                        End If
                    End If
                End With
                ' The public user block is copied as it stands, including the password fields. The
                ' FunctionLimit section below then reassigns BwPrint.IsPrint, ColorPrint.IsPrint
                ' and ColorSend.IsSend.
                With .PublicUserSetting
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

                    ' IsPrint here is provisional because both print IsPrint values are always
                    ' reassigned further down. IsLimitOn and Limit keep the copied values.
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


                    ' IsSend is likewise always reassigned further down, from the scan and
                    ' fax-send strings.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With


                    With .FunctionLimit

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

                        ' The same "Off"-only rule applies here as for the server function limits.
                        ' For the public user, these strings also drive the color permissions,
                        ' while the server settings get no such derivation.
                        With source.PublicUserSetting.FunctionLimit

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

                            '-------------------------------------------------------------
                            'カラー印刷許可/カラー青板送信許可のchange処理
                            '-------------------------------------------------------------
                            If .EnablePrint2 = "All" OrElse _
                           .EnablePrintSend2 = "All" OrElse _
                           .EnableCopy2 = "All" Then
                                ' The most permissive of the print, print-send and copy strings
                                ' wins. Any "All" enables both color and black-and-white;
                                ' otherwise any "BlackOnly" enables black-and-white only;
                                ' otherwise both are off. For example, print "BlackOnly" with copy
                                ' "All" gives both True, and print "Off", print-send "BlackOnly",
                                ' copy "Off" gives color False and black True. When none of the
                                ' three is "All" or "BlackOnly", both become False.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True

                            ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                           .EnablePrintSend2 = "BlackOnly" OrElse _
                           .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True

                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If


                            '-------------------------------------------------------------
                            'カラー許可（デフラグ用）
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                ' Color sending is denied only when both scan and fax-send are
                                ' exactly "Off"; for example, scan "Off" with fax-send "All" still
                                ' gives True.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                            '-------------------------------------------------------------

                        End With

                    End With

                End With

            End With
            ' This is the same instance written through dest, so callers may use either the return
            ' value or their ByRef variable.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a fresh V42 domain entry from one V67 entry by copying its Index, Entry and
        ''' ActiveDirectoryDomain. The source entry must be set, because it is read without a check.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
    End Class

End Namespace
