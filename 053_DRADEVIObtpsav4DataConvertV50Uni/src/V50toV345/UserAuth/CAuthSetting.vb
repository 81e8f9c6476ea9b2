' Converts the V50 user-authentication settings into V345 form. ConvertItem copies the common
' mode, the authentication mode with its server settings, the track mode and the public-user
' setting into dest, creating dest when it is Nothing. It calls ConvertList once per Active
' Directory domain entry. Beyond plain copying it remaps some values: a combined device-and-server
' auth type, the "UserSelect" track type, and five per-function string settings. Those strings
' override the matching Boolean flags and, for the public user, also set the color and
' black-and-white print and send permissions. The source and each nested block it reads must be
' non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth


Namespace V50toV345.UserAuth
    Public Class CAuthSetting
        '***************************************************************
        ''' <param name="IsNeedTrack">
        '''     CFC帳票は明示的にTrackを呼び出すため、結果的にエラーになるため
        '''     コンバート時にオーダー側へ渡されるオプションに値有りの場合、強制的にTrackに情報を設定する
        '''     TRUE :  UserSelectの場合"OnWithUserAuthentication"に変換する
        '''     FALSE : UserSelectの場合"None"に変換する(デフォルト)
        ''' </param>
        '***************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, _
                                             ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                             ByVal IsNeedTrack As Boolean _
                                             ) As DataObjectV345.Device.UserAuth.CAuthSetting

            ' iIndex is the loop counter for the Active Directory domain list below.
            Dim iIndex As Integer = 0
            ' dest is ByRef, so a newly created setting also reaches the caller's variable. When
            ' dest is supplied, its existing sub-objects are filled in place.
            If (dest Is Nothing) Then
                dest = New DataObjectV345.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    ' LimitAction and the two no-authentication flags are copied as they are.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                End With

                With .AuthMode
                    ' A "DeviceAndServer" source type is replaced by the source's DefaultAuthType,
                    ' so the destination receives that default instead; every other type is copied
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

                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced with a new one, discarding any entries
                        ' already in dest. It is then filled with one converted entry per source
                        ' entry, in source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iIndex)))
                        Next

                        With .FunctionLimit

                            ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                            ' IsEnableFaxSend copied here are overwritten by the string checks
                            ' below. Only IsEnableBox, IsEnableScanToUsb and
                            ' IsEnableAddressManualInput keep the copied Boolean.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            '20080716 追加 s
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            '20080716 追加 e
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The inner With now refers to the source, so the destination is named
                            ' in full on each assignment. Any value other than exactly "Off" sets
                            ' the flag True; for example EnableCopy2 = "BlackOnly" gives
                            ' IsEnableCopy = True.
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
                    ' TrackType is copied first and then remapped only when it is "UserSelect";
                    ' every other track type passes through as it is.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                ' The public-user fields, including the password and the print limits, are copied
                ' one to one before the derived permissions below adjust some of them.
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
                    ' TotalPrint keeps its copied limit values; no later step changes them.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' IsPrint copied here and in the color block is replaced by the derivation
                        ' from the string settings further down.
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
                        ' As in the server function limit, the five flags with a string
                        ' counterpart are overwritten below. Only box, address manual input and
                        ' scan-to-USB keep the copied values.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        '20080716 追加 s
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        '20080716 追加 e
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            ' The same rule as for the server function limit applies: anything but
                            ' "Off" enables the function.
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

                            ' Print permission follows the most permissive of print, print send
                            ' and copy. Any "All" enables both color and black-and-white.
                            ' Otherwise any "BlackOnly" enables black-and-white only, and
                            ' otherwise both are off. For example, EnablePrint2 = "BlackOnly" with
                            ' EnableCopy2 = "All" takes the first branch and gives both True,
                            ' while all three set to "Off" gives both False.
                            If .EnablePrint2 = "All" OrElse _
                               .EnablePrintSend2 = "All" OrElse _
                               .EnableCopy2 = "All" Then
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

                            ' Sending is turned off only when scan and fax send are each "Off" or
                            ' "BlackOnly". For example, EnableScan2 = "Off" with EnableFaxSend2 =
                            ' "All" gives IsSend True.
                            If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso _
                                (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                                ' This replaces the IsSend value copied from source.ColorSend
                                ' above.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With

                    End With

                End With

            End With

            ' The same object is returned and, through the ByRef parameter, left in the caller's
            ' dest.
            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V345 domain entry from one V50 entry, copying its index, entry value and
        ''' domain. It is called once per list item.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim _ActiveDirectoryDomainInfo As New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With _ActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return _ActiveDirectoryDomainInfo
        End Function
    End Class

End Namespace
