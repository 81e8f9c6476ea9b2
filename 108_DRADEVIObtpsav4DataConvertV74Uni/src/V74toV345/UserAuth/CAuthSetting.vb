' Converts a V74 user-authentication setting into its V345 form. ConvertItem copies the common,
' authentication, track and public-user sections, then rewrites several fields. Combined
' device-and-server authentication types are remapped, and the track type UserSelect is resolved
' with the caller's flag. Function limits, plus the public user's colour, monochrome and
' colour-send permissions, are recomputed from the source's string-valued limit fields, which
' override the boolean copies made just before them. ConvertList converts one Active Directory
' domain entry and is called once per entry, and the source with all nested objects it reads must
' be non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV345.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74


Namespace V74toV345.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert CAuthSetting
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <param name="IsNeedTrack">target v30/v31</param>
        ''' <returns>CAuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV345.Device.UserAuth.CAuthSetting

            Dim intLoopCnt As Integer = 0

            ' A Nothing destination is created here, and since dest is ByRef the caller's variable
            ' receives it too; DataDataToV345 passes Nothing, so there a fresh object is always
            ' built.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' Common-mode values are copied unchanged, with no remapping.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Combined modes collapse to a single V345 type: DeviceAndServer takes
                    ' whatever the source's DefaultAuthType holds, DeviceAndExtServer becomes
                    ' Device, and any other value is copied as is.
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
                    ' Server type, domain, NDS and password-authentication settings are copied
                    ' unchanged.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The destination's domain list is replaced with a new one, so earlier
                        ' entries are dropped; each source entry is converted by ConvertList and
                        ' appended in source order, and an empty source list leaves the new list
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For intLoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoopCnt)))
                        Next
                        'Start V602
                        With .FunctionLimit
                            ' These boolean copies are only starting values: for print, scan,
                            ' direct print, copy and fax send they are overwritten just below from
                            ' the string fields, so only box, scan-to-USB and manual address input
                            ' keep the copied booleans.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' Inside this block the implicit target is the source's function
                            ' limit, so every assignment must name the destination in full.
                            With source.AuthMode.ServerSetting.FunctionLimit

                                '****************************************************************************************
                                'Modify start 2012.10.22 MFS-002-113 [#276] Fix Get function prohibited value from v41 can't set to Unity#1007
                                '****************************************************************************************

                                '印刷
                                If .EnablePrint2 = "Off" Then
                                    ' A string field equal to Off disables the function, and any
                                    ' other value, such as All or BlackOnly, enables it; the same
                                    ' rule governs the four checks that follow.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                'ダイレクトプライント
                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                'コピー
                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                'スキャン
                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                'FAX送信
                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                                '****************************************************************************************
                                'Modify end 2012.10.22 MFS-002-113 [#276]
                                '****************************************************************************************

                            End With
                        End With
                        'End V602
                    End With
                End With
                'Start major version 3
                With .TrackMode
                    ' The V74 track type is copied first and only UserSelect is rewritten,
                    ' becoming OnWithUserAuthentication when IsNeedTrack is True and None when it
                    ' is False; every other value passes through.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                'End V3

                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields are copied
                    ' unchanged.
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
                    'Start V602 
                    With .TotalPrint
                        ' The total print limit is copied as is, and unlike the colour and
                        ' monochrome sections nothing below recomputes it.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'End V602
                    'Start V602 
                    With .BwPrint
                        ' The limit values stay as copied, but IsPrint here is only a starting
                        ' value that the string fields further down replace.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'End V602
                    'Start V602 
                    With .ColorPrint
                        ' As with monochrome, the copied IsPrint is replaced below; only the limit
                        ' settings survive from the source booleans.
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'End V602
                    'Start V602 
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    'End V602
                    'Start V602 
                    With .FunctionLimit
                        ' This has the same precedence as the server section: five of these
                        ' booleans are overwritten by the string fields below. Here the same
                        ' strings also decide the colour, monochrome and colour-send permissions,
                        ' which the server section does not derive.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '****************************************************************************************
                        'Modify start 2012.10.22 MFS-002-113 [#276] Fix Get function prohibited value from v41 can't set to Unity#1007
                        '****************************************************************************************

                        With source.PublicUserSetting.FunctionLimit
                            '印刷
                            If .EnablePrint2 = "Off" Then
                                ' Off disables and any other value enables, exactly as in the
                                ' server section above.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            'ダイレクトプライント
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            'コピー
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            'スキャン
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            'FAX送信
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            'カラー印刷可否
                            'モノクロ印刷可否
                            If .EnablePrint2 = "All" OrElse _
                               .EnablePrintSend2 = "All" OrElse _
                               .EnableCopy2 = "All" _
                            Then
                                ' The checks run in order, so All in print, direct print or copy
                                ' wins: print BlackOnly with copy All gives both colour and
                                ' monochrome True. Without any All, a single BlackOnly allows
                                ' monochrome only. Otherwise, for example with all three Off, both
                                ' are False; scan and fax send take no part in this decision.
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

                            'カラー送信可否
                            If .EnableScan2 = "Off" AndAlso _
                            .EnableFaxSend2 = "Off" Then
                                ' Colour sending is refused only when scan and fax send are both
                                ' Off; scan Off with fax send set to any other value still allows
                                ' it.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With

                        '****************************************************************************************
                        'Modify end 2012.10.22 MFS-002-113 [#276]
                        '****************************************************************************************

                    End With
                    'End V602
                End With
            End With

            ' This is the same object that the ByRef dest now refers to in the caller.
            Return dest
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">CActiveDirectoryDomainInfo</param>
        ''' <returns>CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            ' A new V345 entry is built on each call, copying index, entry flag and domain
            ' unchanged, so the converted list shares no objects with the source.
            Dim tempList As New CActiveDirectoryDomainInfo
            tempList.Index = source.Index
            tempList.Entry = source.Entry
            tempList.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return tempList
        End Function

    End Class
End Namespace
