' Converts user authentication settings from the V422 data objects to V67. ConvertItem walks the
' nested groups in a fixed layout (common mode, auth mode with its server setting and function
' limits, track mode, then the public user setting) and copies each field into the destination,
' reusing dest when it is given and creating it when it is Nothing. On top of the plain copies, it
' derives the string-valued limits such as EnableCopy2 and EnableScan2 from boolean flags, with
' one rule at server level and another for the public user. ConvertList converts one domain info
' entry and is called once for each entry in the server setting's domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV67.UserAuth
Public Class CAuthSetting

    '*******************************************************************
    ''' <summary>
    ''' 項目を変換する
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    '*******************************************************************
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CAuthSetting _
                                            , ByRef dest As DataObjectV67.Device.UserAuth.CAuthSetting _
                                        ) As DataObjectV67.Device.UserAuth.CAuthSetting

        Dim ctr As Integer = 0
        ' When dest is Nothing, a new settings object is created and handed back to the caller
        ' through ByRef. Its nested groups are written into without being created here, so they
        ' must already exist.
        If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.CAuthSetting
        With dest
            '1-1
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '1-2
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                '1-2-1
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is replaced by a new one and refilled in source order with a
                    ' freshly converted copy of each entry. Entries from an earlier dest are
                    ' therefore dropped, and an empty source list leaves the new list empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For ctr = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ctr)))
                    Next
                    '1-2-1-1
                    With .FunctionLimit
                        ' The twelve boolean limits are copied first. The string limits below are
                        ' derived from the source flags, not from these copies, so the order of
                        ' the two blocks does not matter.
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
                        ' 1-2-1-1-X
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                        ' At server level, each string limit follows its own boolean flag alone:
                        ' True gives "All" and False gives "Off", so IsEnableScan = False yields
                        ' EnableScan2 = "Off". No "BlackOnly" value is produced here, unlike in
                        ' the public user mapping below, because no colour or black-and-white flag
                        ' is consulted.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"
                    End With
                End With
            End With
            '1-3
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            '1-4
            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied as they are.
                ' The overwrite-password flag is carried along with the password without being
                ' acted on here.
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
                'Print Total
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'Print B/W
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'Print Color
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'Send
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                'Function Limit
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
                    'prior
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        ' Print, print-send and copy follow one rule. When the function is
                        ' disabled the value is "Off". When it is enabled, the value is "All" if
                        ' colour printing is allowed, otherwise "BlackOnly" if black-and-white
                        ' printing is allowed. For example, IsEnablePrint True, ColorPrint.IsPrint
                        ' False and BwPrint.IsPrint True yields "BlackOnly". If the function is
                        ' enabled but neither print flag is set, no branch assigns, so the value
                        ' already in dest stays.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then .EnablePrint2 = "All" Else If source.PublicUserSetting.BwPrint.IsPrint Then .EnablePrint2 = "BlackOnly"
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        ' Print-send is judged by the print colour and black-and-white flags, not
                        ' by ColorSend.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then .EnablePrintSend2 = "All" Else If source.PublicUserSetting.BwPrint.IsPrint Then .EnablePrintSend2 = "BlackOnly"
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan and fax send use ColorSend.IsSend instead and have no
                        ' black-and-white check. When the function is enabled, IsSend True gives
                        ' "All" and IsSend False gives "BlackOnly", so unlike the print rule every
                        ' case assigns a value.
                        If source.PublicUserSetting.ColorSend.IsSend Then .EnableScan2 = "All" Else .EnableScan2 = "BlackOnly"
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        ' Copy is also keyed to the print flags. With IsEnableCopy True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint False, EnableCopy2 keeps
                        ' its prior value.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then .EnableCopy2 = "All" Else If source.PublicUserSetting.BwPrint.IsPrint Then .EnableCopy2 = "BlackOnly"
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        ' Fax send mirrors scan: for example, IsEnableFaxSend True with
                        ' ColorSend.IsSend False gives "BlackOnly".
                        If source.PublicUserSetting.ColorSend.IsSend Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "BlackOnly"
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
            End With
        End With
        ' The returned object is the same one as dest, filled in place.
        Return dest
    End Function

    '***********************************************************************
    Public Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Each call builds a new entry and copies the index, entry and domain unchanged, so the
        ' caller's list never shares entry objects with the source.
        Dim dest As New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

End Class 'CAuthSetting
End Namespace
