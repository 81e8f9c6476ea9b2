' Converts V41 user-authentication settings into their V50 form. ConvertItem copies the common
' mode, auth mode with its server settings, track mode and public-user settings into a V50 object,
' using the caller's object when one is given and creating one when not. It calls ConvertList once
' per Active Directory domain entry. It also derives the V50 string fields ending in "2" from V41
' boolean flags. Server-level flags give "All" or "Off". Public-user flags also consult the colour
' and black print flags and the colour send flag to choose among "All", "BlackOnly" and "Off".
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V41toV50.UserAuth
Public Class CAuthSetting


    ''' <summary>
    ''' dest is ByRef, so a Nothing argument is replaced by a new object that the caller also
    ''' receives. Every nested source object, such as CommonMode, AuthMode, ServerSetting and
    ''' PublicUserSetting, is read without a null check. Nested destination objects are written in
    ''' place.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting _
        , ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting _
    ) As DataObjectV50.Device.UserAuth.CAuthSetting

        Dim iCount As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.CAuthSetting
        End If

        With dest

            '共通設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証設定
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

                    ' The domain list is always replaced by a new list, so entries dest already
                    ' held are dropped. Each source entry becomes a new object in the same order.
                    ' An empty source list gives an empty list.
                    .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
                    Next

                    .FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                    .FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                    .FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                    .FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                    .FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                    .FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                    .FunctionLimit.IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    .FunctionLimit.IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                    .FunctionLimit.IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                    .FunctionLimit.IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                    .FunctionLimit.IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                    .FunctionLimit.IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                    ' At server level each flag maps directly and colour is never considered. For
                    ' example, IsEnableCopy True gives "All", and False gives "Off". The same rule
                    ' covers the scan, print-send, fax and print fields below.
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                        .FunctionLimit.EnableCopy2 = "All"
                    Else
                        .FunctionLimit.EnableCopy2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                        .FunctionLimit.EnableScan2 = "All"
                    Else
                        .FunctionLimit.EnableScan2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                        .FunctionLimit.EnablePrintSend2 = "All"
                    Else
                        .FunctionLimit.EnablePrintSend2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                        .FunctionLimit.EnableFaxSend2 = "All"
                    Else
                        .FunctionLimit.EnableFaxSend2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                        .FunctionLimit.EnablePrint2 = "All"
                    Else
                        .FunctionLimit.EnablePrint2 = "Off"
                    End If
                End With
            End With

            '追跡設定
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            'パブリックユーザー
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
                    ' When print is enabled, the source ColorPrint.IsPrint gives "All". Otherwise
                    ' the source BwPrint.IsPrint gives "BlackOnly". For example, enabled with
                    ' colour False and black True gives "BlackOnly". If print is enabled but
                    ' neither flag is set, EnablePrint2 is not assigned and keeps its existing
                    ' value in dest.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send follows the same three-way rule as print and uses the same print
                    ' colour flags. It also leaves EnablePrintSend2 untouched when neither flag is
                    ' set.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan looks only at ColorSend.IsSend, with no black-only check. An enabled
                    ' scan therefore always gets "All" or "BlackOnly" and is never left
                    ' unassigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy is decided from the print colour flags, not the send flag. Like print,
                    ' it leaves EnableCopy2 unchanged when enabled with both print flags False.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Fax send uses ColorSend like scan does, so an enabled fax always gets "All"
                    ' or "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                ' The limits are copied after the derived strings are set. Those strings read the
                ' source objects and not these destination fields, so moving this block does not
                ' change their values.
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
            End With
        End With

        Return dest

    End Function
    ''' <summary>
    ''' Converts a single domain entry, not a list, into a new V50 object on every call. It copies
    ''' Index, Entry and the domain name unchanged.
    ''' </summary>
    Public Shared Function ConvertList( _
       ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim Dest As New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With Dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return Dest

    End Function
End Class
End Namespace
