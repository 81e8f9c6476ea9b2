' Converts the user authentication setting from V512s into V66. ConvertItem writes into dest,
' creating it when it is Nothing, section by section: common mode, auth mode with its server
' setting and Active Directory domain list, track mode, and the public user setting. ConvertList
' converts one domain entry at a time. Besides copying the boolean function limits, the code
' derives string fields ending in "2" with the values "All", "BlackOnly" or "Off". For the server
' setting these come from each boolean alone. For the public user they combine each function flag
' with the colour print, monochrome print or colour send flags.
Imports System
Imports DRADEVIO.bt.psa.v2.DataConvert
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V512stoV66.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' source and every nested section it reads must be non-Nothing. dest is ByRef, so a new
        ''' object created here reaches the caller, and the same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CAuthSetting, _
                                                ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting) _
                                        As DataObjectV66.Device.UserAuth.CAuthSetting
            ' Index for the Active Directory domain list loop below.
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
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
                        ' The list is replaced with a new one, so entries dest held before are
                        ' dropped. Each source entry is then converted by ConvertList and added in
                        ' source order. An empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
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
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser


                            'v2 Add Start

                            'Copy 
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Server-side limits map to two values only: a True flag gives
                                ' "All" and False gives "Off". "BlackOnly" never comes from this
                                ' block. For example, IsEnableCopy True and IsEnableScan False
                                ' give EnableCopy2 "All" and EnableScan2 "Off".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'Scan 
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            'PrintSend 
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If


                            'Send
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                ' The fax send value is taken from IsEnableFaxSend.
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'Print 
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                ' Print follows the same two-value rule, driven by IsEnablePrint.
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            'v2 Add End



                        End With
                    End With
                End With

                With .TrackMode
                    ' Only the track type is copied for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' Identity, credential and track fields are copied as stored, including
                    ' Password and the OverWritePassword flag.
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

                    'V2 Add Start
                    With .TotalPrint
                        ' The total, monochrome and colour print counters each carry their
                        ' limit-on flag and limit value. The monochrome and colour counters also
                        ' carry whether printing is allowed, and the derived print values below
                        ' read that flag.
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
                        ' ColorSend.IsSend decides between "All" and "BlackOnly" for scan and fax
                        ' send below.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        ' The plain boolean limits are copied first, and the string values are
                        ' then derived from the same source flags.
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

                        'v2 Add Start

                        'Print 
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then

                            'ｶﾗｰ印刷 ?
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' With printing enabled, colour printing allowed gives "All";
                                ' otherwise monochrome printing allowed gives "BlackOnly". If
                                ' neither flag is set, EnablePrint2 is not assigned and keeps
                                ' whatever dest held before. For example, IsEnablePrint True,
                                ' ColorPrint.IsPrint False and BwPrint.IsPrint True give
                                ' "BlackOnly".
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If

                        Else
                            ' A disabled function gives "Off" whatever the colour and monochrome
                            ' flags say.
                            .EnablePrint2 = "Off"
                        End If

                        'PrintSend 
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then

                            'ｶﾗｰ印刷 ?
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Print-send uses the same colour-then-monochrome print rule as
                                ' print, including leaving the value unassigned when neither print
                                ' flag is set.
                                .EnablePrintSend2 = "All"

                                'ﾓﾉｸﾛ印刷 ?
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"

                            End If

                        Else
                            ' Print-send disabled gives "Off".
                            .EnablePrintSend2 = "Off"
                        End If

                        'Scan 
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then

                            'ｶﾗｰ ?
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Scan is decided by ColorSend.IsSend rather than the print flags,
                                ' and an enabled scan is always assigned. Without colour send it
                                ' gives "BlackOnly". For example, IsEnableScan True and IsSend
                                ' False give "BlackOnly".
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If

                        Else
                            ' Scan disabled gives "Off".
                            .EnableScan2 = "Off"
                        End If

                        'Copy 
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then

                            'ｶﾗｰ印刷 ?
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' Copy uses the same colour-then-monochrome print rule as print.
                                ' When copy is enabled but neither print flag is set, EnableCopy2
                                ' keeps the value dest held before.
                                .EnableCopy2 = "All"

                                'ﾓﾉｸﾛ印刷 ?
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"

                            End If

                        Else
                            ' Copy disabled gives "Off".
                            .EnableCopy2 = "Off"
                        End If

                        'Send 
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then

                            'ｶﾗｰ ?
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Fax send uses the same ColorSend rule as scan: "All" with colour
                                ' send, otherwise "BlackOnly".
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If

                        Else
                            ' Fax send disabled gives "Off".
                            .EnableFaxSend2 = "Off"
                        End If

                        'v2 Add End

                    End With
                End With

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Converts a single domain entry into a new V66 object on each call, copying its index,
        ''' entry and domain name. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim target As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With target
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return target
        End Function

    End Class
End Namespace
