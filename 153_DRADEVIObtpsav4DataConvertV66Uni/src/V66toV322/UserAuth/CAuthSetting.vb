' Converts V66 user authentication settings into the V322 form. ConvertItem writes into dest,
' creating it when it is Nothing, in four parts: common mode, auth mode with its server setting,
' track mode and public user setting. ConvertList copies one Active Directory domain entry and is
' called once per entry of the server setting's domain list. Most fields are copied one to one,
' but auth type and track type are remapped. Several function and print permissions are first
' copied as booleans and then overwritten from the V66 string fields ending in 2.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace V66toV322.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' IsNeedTrack matters only when the source track type is "UserSelect". The source and its
    ''' nested parts are read without null checks. Apart from the domain list, none of dest's nested
    ''' objects are created here, so CommonMode, AuthMode, ServerSetting, TrackMode,
    ''' PublicUserSetting and their children must already exist.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV322.Device.UserAuth.CAuthSetting
        Dim index As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV322.Device.UserAuth.CAuthSetting
        End If

        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' The combined modes have no direct V322 value. For "DeviceAndServer", whatever
                ' DefaultAuthType holds becomes AuthType, while "DeviceAndExtServer" always
                ' becomes "Device". Any other type is copied unchanged.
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

                    'Ver3.1蜈ｱ騾uth->Ver2荳邀ｾ ADD START
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is replaced, not merged, so entries dest already had are
                    ' dropped. Each source entry goes through ConvertList in index order, and an
                    ' empty source list leaves an empty list.
                    .ActiveDirectoryDomainInfoList = New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next

                    ' These booleans are copied first, but the next block overwrites print, print
                    ' send, copy, scan and fax send. Only box, manual address input and scan to
                    ' USB keep the copied values.
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    End With

                    ' Because this With targets the source, writes must name dest in full. Each
                    ' string setting maps to a boolean: exactly "Off" gives False and any other
                    ' value gives True, so "BlackOnly" and "All" both enable the function.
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
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' A "UserSelect" track type is resolved by the caller's flag: True gives
                ' "OnWithUserAuthentication" and False gives "None". Every other track type passes
                ' through as copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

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

                ' IsPrint here and in ColorPrint, and IsSend in ColorSend, are copied now but
                ' recomputed from the string settings further down, so these copies do not reach
                ' the result. The limits and limit flags do reach it.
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
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With

                ' The same rule as for the server setting, "Off" gives False and anything else
                ' True, applied to the public user's function limits.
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

                    ' The print, print send and copy settings together decide colour and
                    ' black-and-white printing, and "All" is checked before "BlackOnly".
                    ' EnablePrint2 "BlackOnly" with EnableCopy2 "All" still allows both,
                    ' EnablePrint2 "BlackOnly" alone allows black only, and three values that are
                    ' neither leave both off. The server setting has no such step.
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

                    ' Colour sending is off only when both scan and fax send are "Off"; if either
                    ' has any other value it stays on.
                    If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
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
    ''' Builds a new V322 domain entry from the index, entry and domain name of one source entry.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim item As New DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With item
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With


        Return item


    End Function

End Class
End Namespace
