' Copies a V50 user-authentication setting into the V30 object of the same name, field by field,
' and rebuilds the values V30 expresses differently. ConvertItem fills CommonMode, AuthMode with
' its server settings, TrackMode and PublicUserSetting on the destination, and calls ConvertList
' once per Active Directory domain entry. Several values are copied first and then overwritten:
' the function-limit flags and the public user's print and colour-send flags are recomputed from
' the V50 string settings, so the later blocks decide the result. The track type "UserSelect" is
' replaced according to the caller's IsNeedTrack flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.Common.CCommon

Namespace V50toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef. When the caller passes Nothing, a new V30 object is created, stored back
        ''' into the caller's variable and also returned. Otherwise the existing object and its
        ''' nested objects are updated in place, so any field not written here keeps its earlier
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem( _
                               ByVal source As v4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                               ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                               ByVal IsNeedTrack As Boolean) _
                               As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.CAuthSetting
            End If
            With dest

                'CommonMode Property
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode Property
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    '[ADD][2008.08.14] GUI仕様変更 BEGIN
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '[ADD][2008.08.14] GUI仕様変更 END
                    'ServerSetting Property
                    With .ServerSetting
                        ' Only the V50 value "NdsOverTcpIp" is renamed, to "Nds"; every other
                        ' server type is passed through unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A fresh list replaces whatever dest held, so entries from an earlier
                        ' conversion are dropped rather than merged, and an empty source list
                        ' leaves the V30 list empty. Entries keep the source order, and
                        ' ConvertList turns each one into a new object.
                        .ActiveDirectoryDomainInfoList = New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        End With

                        ' Each V50 string setting becomes a V30 boolean by one rule: exactly "Off"
                        ' gives False and any other value gives True, so "BlackOnly" and "All"
                        ' both enable the function. For example, EnableScan2 = "BlackOnly" sets
                        ' IsEnableScan to True.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            '印刷(ファンクション未使用)
                            If .EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            '印刷・送信２(ファンクション未使用)
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            'コピー（ファンクション未使用）
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            'スキャン(ファンクション未使用)
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            '送信(ファンクション未使用)
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With

                End With

                'TrackMode Property
                With .TrackMode

                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is rewritten: IsNeedTrack True yields
                    ' "OnWithUserAuthentication" and False yields "None", while every other track
                    ' type is copied unchanged. For example, source "UserSelect" with IsNeedTrack
                    ' False ends as "None".
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                '公開ユーザー情報Property
                'v2.50 20071024 BEGIN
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
                    'TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '白黒
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' IsPrint here and in ColorPrint below is later replaced by the value
                        ' derived from the function-limit strings; only IsLimitOn and Limit
                        ' survive from these copies.
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '[ADD][2008.06.19] Ver982対応 BEGIN
                    'カラー印刷
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '[ADD][2008.06.19] Ver982対応 END
                    'ColorSend Property 
                    With .ColorSend
                        ' Also provisional: recomputed further down from the scan and fax-send
                        ' settings.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With


                    'v2.50 20071024 BEGIN	
                    'FunctionLimit Property
                    With .FunctionLimit

                        ' As in the server block, the next block overwrites every flag here except
                        ' IsEnableBox.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        'v2.50 20071024 BEGIN	
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                    End With

                    ' Same rule as for the server function limit ("Off" gives False, anything else
                    ' True), applied to the public user's flags.
                    With source.PublicUserSetting.FunctionLimit
                        '印刷(ファンクション未使用)
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        '印刷・送信２(ファンクション未使用)
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        'コピー（ファンクション未使用）
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        'スキャン(ファンクション未使用)
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        '送信(ファンクション未使用)
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        'Added because 1.9.12 doesn't distinguish color print from black and white print in the function setting.
                        'Convert extend color limit to 1.9.12 by function seting.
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

                        ' Colour send stays on unless scan and fax are each "Off" or "BlackOnly", as
                        ' V30toV50 gives both "BlackOnly" for a public user without colour send.
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With


            End With

            ' The returned object is the same one now held by the caller's dest variable.
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V30 domain entry from one V50 entry by copying Index, Entry and the domain
        ''' name. It never reuses an existing object, so ConvertItem can add each result straight to
        ''' its freshly created list.
        ''' </summary>
        Public Shared Function ConvertList( _
                               ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                               As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class

End Namespace
