' Converts V54 user-authentication settings into the V30 model. ConvertItem copies the common,
' authentication, tracking and public-user sections in turn. Along the way it translates values
' V30 does not have: combined authentication types, the NdsOverTcpIp server type, the UserSelect
' track type, and the string-valued per-function limits, which become V30 boolean flags and colour
' and send permissions. Active Directory domain entries are converted one at a time by
' ConvertList. The caller's IsNeedTrack flag decides how UserSelect tracking is mapped.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports com.Dradevio.Mfp.Extension.Library.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V54toV30.UserAuth
    Public Class CAuthSetting

#Region "メインメソッド"
        ''' <summary>
        ''' AuthSettingデータをV54からV30に変換します
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ</param>
        ''' <param name="IsNeedTrack">トラック種別がユーザー選択の場合の変換フラグ</param>
        ''' <returns>変換先のデータ</returns>
        ''' <remarks></remarks>
        Shared Function ConvertItem(ByVal source As v4.DataObjectV54.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                    ByVal IsNeedTrack As Boolean) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim indexServerInfo As Integer = 0
            ' As in the other converters, passing Nothing creates a new V30 setting, which also
            ' reaches the caller through the ByRef argument.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.CAuthSetting
            End If
            With dest
#Region "CommonMode"
                ' Limit action and the no-auth print and pull-scan switches are copied with no
                ' translation.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
#End Region
#Region "AuthMode"
                With .AuthMode
                    ' V30 cannot hold the combined modes. DeviceAndServer falls back to the
                    ' source's DefaultAuthType, and DeviceAndExtServer becomes plain "Device"; any
                    ' other type is copied unchanged.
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
                        ' NdsOverTcpIp is renamed to Nds, and every other server type passes
                        ' through unchanged.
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

                        ' A new list replaces dest's domain list, so existing entries are
                        ' discarded. Each source entry is converted by ConvertList and appended in
                        ' order, and an empty source list gives an empty V30 list.
                        .ActiveDirectoryDomainInfoList = New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For indexServerInfo = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(indexServerInfo)))
                        Next

                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            ' The boolean flags copied just above are overwritten below for print,
                            ' print-send, copy, scan and fax, using the V54 string fields. Only
                            ' IsEnableBox keeps its copied value.
                            Dim WithBoxSend As v4.DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit
                            WithBoxSend = source.AuthMode.ServerSetting.FunctionLimit

                            ' Only the exact value "Off" disables a function, and any other value
                            ' enables it. For example, EnablePrint2 = "BlackOnly" gives
                            ' IsEnablePrint = True.
                            If WithBoxSend.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If WithBoxSend.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If WithBoxSend.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If WithBoxSend.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If WithBoxSend.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With
#End Region

#Region "TrackMode"
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' UserSelect has no V30 equivalent. With IsNeedTrack True it becomes
                    ' OnWithUserAuthentication, otherwise None; every other track type is copied
                    ' unchanged.
                    If .TrackType = "UserSelect" AndAlso IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    ElseIf .TrackType = "UserSelect" Then
                        .TrackType = "None"
                    End If
                End With

#End Region

#Region "PublicUserSetting"
                ' Public-user identity, password and track fields are copied as they are. The
                ' IsPrint and IsSend values copied in the blocks below are later recomputed from
                ' the string limits.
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
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        ' Same rule as the server function limits: the string fields replace the
                        ' print, print-send, copy, scan and fax booleans just copied, and a value
                        ' counts as disabled only when it is exactly "Off".
                        Dim WithBoxPub As v4.DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit
                        WithBoxPub = source.PublicUserSetting.FunctionLimit
                        If WithBoxPub.EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If WithBoxPub.EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If WithBoxPub.EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If WithBoxPub.EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If WithBoxPub.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' Colour and mono print permissions come from the three print-like limits,
                        ' and "All" in any of them wins over "BlackOnly" in another. Example:
                        ' EnablePrint2 = "BlackOnly" with EnableCopy2 = "All" gives both True.
                        ' Only "BlackOnly" values give mono True and colour False. Neither value
                        ' present gives both False.
                        If WithBoxPub.EnablePrint2 = "All" OrElse WithBoxPub.EnablePrintSend2 = "All" OrElse WithBoxPub.EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf WithBoxPub.EnablePrint2 = "BlackOnly" OrElse WithBoxPub.EnablePrintSend2 = "BlackOnly" OrElse WithBoxPub.EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour sending is turned off only when scan and fax send are both "Off".
                        ' For example, scan "Off" with fax "All" still gives IsSend True.
                        If WithBoxPub.EnableScan2 = "Off" AndAlso WithBoxPub.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With
                End With
#End Region

            End With
            ' The returned object is the one dest refers to, whether it was passed in or created
            ' above.
            Return dest
        End Function

#End Region

#Region "ActiveDirectoryDomainInfo->ActiveDirectoryDomainInfoコンバートメソッド"
        ''' <summary>
        ''' ActiveDirectoryドメイン情報をV54からV30に変換します。
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <returns>変換先のデータ</returns>
        ''' <remarks></remarks>
        Shared Function ConvertList(ByVal source As v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Builds a new V30 entry from the three fields and keeps the source Index, so each
            ' domain keeps its numbering through the conversion.
            Dim retValue As New v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With retValue
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return retValue
        End Function
#End Region

    End Class
End Namespace
