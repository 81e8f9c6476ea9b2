' Converts the V51 user-authentication setting tree into the V61 one. ConvertItem copies the
' common mode, the authentication mode with its server settings, the track mode and the
' public-user settings section by section. It calls ConvertList once per Active Directory domain
' entry. Most values copy unchanged. The exceptions are the NDS server type, which is renamed, and
' the V61 string-valued function limits, which are derived from V51 booleans. Server-side limits
' only become "All" or "Off", while public-user limits can also become "BlackOnly" depending on
' the colour and black-and-white print or send flags.
#Region " Option "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports宣言 "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61
Imports DRADEVIO.bt.psa.v4.DataConvertV61.DataConvertInterface.UnityToUnity
#End Region

Namespace V51toV61.UserAuth

Public Class CAuthSetting

#Region " Publicメンバー "

    ''' <summary>
    ''' Fills dest in place when it is supplied; otherwise it creates one and returns it through
    ''' both the ByRef argument and the return value. Every nested section of source and of dest is
    ''' dereferenced without a check, so all of them must be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV61.Device.UserAuth.CAuthSetting) As v4.DataObjectV61.Device.UserAuth.CAuthSetting
#Region " List変換時に必要 "
        Dim iIndex As Integer = 0
#End Region

        'CAuthSettingクラスから複写する
        If dest Is Nothing Then dest = New v4.DataObjectV61.Device.UserAuth.CAuthSetting
        With dest

            ' The common-mode values, including the no-auth print and pull-scan permissions, copy
            ' unchanged.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '-ENDCommonMode-

            With .AuthMode
                ' AuthType and the assignment flags copy as they are, and no authentication type
                ' value is remapped here.
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                '-ServerSetting-
                With .ServerSetting
                    ' V51's "NdsOverTcpIp" becomes V61's "Nds". Every other server type string
                    ' passes through unchanged, including Nothing, which does not equal the
                    ' literal.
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
                    '=====AuthUserDomainList=====
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For iIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iIndex)))
                    Next
                    '=====FunctionLimit=====
                    With .FunctionLimit
                        ' The boolean limits are copied first and are then also used below to
                        ' derive the string-valued versions, so V61 carries both forms.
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
                        ' Each server-side string limit is derived only from its own boolean: True
                        ' gives "All" and False gives "Off". "BlackOnly" is never produced for the
                        ' server setting.
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With

                End With
            End With

            ' Only the track type is carried over for track mode.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            '-ENDTrackMode-

            'パブリックユーザー項目の設定
            With .PublicUserSetting
                ' Password and OverWritePassword are assigned directly from the source values.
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

                '-TotalPrint-
                With .TotalPrint
                    ' The counter limits and their on/off flags copy unchanged, and the numbers
                    ' are not rescaled or validated here.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                '-BwPrint-
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                '-ColorPrint-
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                '-ColorSend-
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                '-FunctionLimit-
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
                    ' Print is derived from the colour and black-and-white print flags. Enabled
                    ' with colour printing gives "All", and disabled gives "Off". For example,
                    ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True yields
                    ' "BlackOnly". If print is enabled but neither print flag is set, EnablePrint2
                    ' is not assigned and keeps whatever dest already held.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send follows the same rule as print, using the same ColorPrint and
                    ' BwPrint flags. That includes leaving the value untouched when neither flag
                    ' is set.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan uses the colour-send flag instead and has no untouched case: enabled
                    ' without colour send always gives "BlackOnly". For example, IsEnableScan True
                    ' with ColorSend.IsSend False yields "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy is decided from the print flags, not the send flag, in the same way as
                    ' print.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule and is based on the colour-send flag.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

            End With
            '-ENDPublicUser-

        End With
        '-ENDCAuthSetting-

        Return dest
    End Function

    ''' <summary>
    ''' Copies one Active Directory domain entry's index, entry and domain into a new V61 object.
    ''' ConvertItem calls it once per list element.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objActiveDirectoryDomainInfo As New v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With objActiveDirectoryDomainInfo
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return objActiveDirectoryDomainInfo
    End Function
#End Region

End Class
End Namespace
