' Converts V41 user-authentication settings into V53 form. ConvertItem fills the given
' destination, or a new one when passed Nothing as CConvertDevice.DataDatatoV53 does. It copies
' the common mode, the auth mode with its server setting, the track mode and the public user
' sections, and it rebuilds the domain info list through ConvertList. Most fields are copied
' unchanged, but the V53 string fields EnablePrint2, EnablePrintSend2, EnableScan2, EnableCopy2
' and EnableFaxSend2 are derived from V41 booleans. For the server function limits each Boolean
' maps straight to "All" or "Off", while for the public user the color and black-and-white
' permissions also choose between "All" and "BlackOnly".
Option Explicit On
Option Strict On
Option Infer Off
Imports DataObjectSrcV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectDestV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V41toV53.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Every source sub-object read here (CommonMode, AuthMode, ServerSetting, FunctionLimit,
    ''' PublicUserSetting and so on) must be non-Nothing, as none is checked. The destination's
    ''' matching sub-objects are written into directly, so they must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectSrcV41.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectDestV53.Device.UserAuth.CAuthSetting) As DataObjectDestV53.Device.UserAuth.CAuthSetting

        ' A Nothing dest is replaced through ByRef and the same object is returned. An existing
        ' dest keeps any members not assigned below.
        If dest Is Nothing Then
            dest = New DataObjectDestV53.Device.UserAuth.CAuthSetting
        End If

        With dest
            '/*i=0 - Common mode*/
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '/*i=1 - Auth Mode(Local or Server) */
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
                    ' The domain info list is always replaced by a new one, so entries already on
                    ' dest are discarded. Each source entry is converted by ConvertList in index
                    ' order: two source entries give a two-entry list, and an empty source gives
                    ' an empty list.
                    .ActiveDirectoryDomainInfoList = New Parameter.CActiveDirectoryDomainInfoList
                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next
                    With .FunctionLimit
                        ' The V41 booleans are copied as they stand first. The V53 string fields
                        ' after them are derived from the same source booleans, not from these
                        ' copies.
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
                        '\-I/F Version 5.4: set EnableCopy2 same as EnableCopy
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            ' On the server side each derived field depends only on its own
                            ' Boolean: True gives "All" and False gives "Off". The If and ElseIf
                            ' together cover both Boolean values, so all five fields are always
                            ' assigned here and "BlackOnly" never occurs.
                            .EnableCopy2 = "All"
                        ElseIf source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False Then
                            .EnableCopy2 = "Off"
                        End If

                        '\-I/F Version 5.4: set EnableScan2 same as EnableScan
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        ElseIf source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False Then
                            .EnableScan2 = "Off"
                        End If

                        '\-I/F Version 5.4: set EnablePrintSend2 same as EnablePrintSend
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False Then
                            .EnablePrintSend2 = "Off"
                        End If

                        '\-I/F Version 5.4: set EnableFaxSend2 same as EnableFaxSend
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        ElseIf source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False Then
                            .EnableFaxSend2 = "Off"
                        End If

                        '\-I/F Version 5.4: set EnablePrint2 value is same as EnablePrint 
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False Then
                            .EnablePrint2 = "Off"
                        End If
                    End With
                End With
            End With
            '/*i=2 - Track Mode*/
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            '/*i=3 - Public User*/
            With .PublicUserSetting
                ' Public user identity, password and track fields are copied verbatim, with no
                ' checks.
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
                With .FunctionLimit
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
                    '\-I/F Version 5.4: set EnablePrint2 value is same as EnablePrint 
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' When print is enabled, color print permission takes precedence and gives
                        ' "All"; otherwise black-and-white permission gives "BlackOnly". If print
                        ' is enabled but neither permission is set, no branch runs and
                        ' EnablePrint2 keeps whatever dest already held. Example: IsEnablePrint
                        ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True give
                        ' "BlackOnly".
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        ' A disabled function always gives "Off", whatever the color and
                        ' black-and-white flags are.
                        .EnablePrint2 = "Off"
                    End If

                    '\-I/F Version 5.4: set EnablePrintSend2 same as EnablePrintSend
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' Print-send follows the print permissions (ColorPrint and BwPrint) rather
                        ' than the send permission, and it is also left unassigned when neither is
                        ' set.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    '-I/F Version 5.4: set EnableScan2 same as EnableScan
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scan looks only at ColorSend.IsSend: color send allowed gives "All",
                        ' otherwise "BlackOnly". An enabled scan therefore always gets a value,
                        ' and no black-and-white flag is consulted.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    '-I/F Version 5.4: set EnableCopy2 same as EnableCopy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy uses the same ColorPrint-then-BwPrint choice as print. For example,
                        ' both permissions set gives "All", because the color check comes first.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    '-I/F Version 5.4: set EnableFaxSend2 same as EnableFaxSend
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax send mirrors scan and depends only on ColorSend.IsSend.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                ' The derived fields above read the source's print and send permissions, so
                ' copying these limit blocks afterwards does not affect them.
                With .TotalPrint
                    ' Page limits and their on-flags are copied as they stand, with no range
                    ' check.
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
            End With
        End With

        Return dest

    End Function


    ''' <summary>
    ''' 1行分のIDataListからCActiveDirectoryDomainInfoListの項目へ変換する
    ''' </summary>
    ''' <param name="source">1行分のDataList</param>
    ''' <returns>変換済み項目</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectSrcV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectDestV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Creates a new domain info object on each call and copies Index, Entry and the domain
        ' name unchanged. The source must not be Nothing.
        Dim dest As DataObjectDestV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectDestV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

End Class

End Namespace
