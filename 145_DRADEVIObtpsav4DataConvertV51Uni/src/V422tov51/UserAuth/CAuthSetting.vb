' Converts a V422 user authentication setting into the V51 form. ConvertItem copies the common
' mode, the authentication mode with its server setting, the track mode and the public user
' setting into the matching nested objects of dest, and calls ConvertList once per Active
' Directory domain entry. Besides copying the boolean function limits, it derives V51 string
' fields such as EnablePrint2 from those booleans. For the server setting each string becomes
' "All" or "Off". For the public user it also looks at the colour print and colour send settings
' and can give "BlackOnly". dest is ByRef and is created when Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace V422tov51.UserAuth
Public Class CAuthSetting

#Region "Shared Method"
    ''' <summary>
    ''' The method both assigns dest and returns it, so callers may use either.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting _
                                           ) As DataObjectV51.Device.UserAuth.CAuthSetting

        If dest Is Nothing Then
            dest = New DataObjectV51.Device.UserAuth.CAuthSetting
        End If

        Dim i As Int32 = 0

        '共通設定
        With dest.CommonMode
            .LimitAction = source.CommonMode.LimitAction
            .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        '認証設定
        With dest.AuthMode

            ' Nested objects of dest such as AuthMode and ServerSetting are written into in place,
            ' not replaced. Only ActiveDirectoryDomainInfoList receives a new instance.
            .AuthType = source.AuthMode.AuthType
            .IsListOn = source.AuthMode.IsListOn
            .AssignedAuthUser = source.AuthMode.AssignedAuthUser
            .IsPublicUser = source.AuthMode.IsPublicUser
            .IsBoxAdmin = source.AuthMode.IsBoxAdmin
            'サーバ設定
            With .ServerSetting
                .ServerType = source.AuthMode.ServerSetting.ServerType
                .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                .NdsTree = source.AuthMode.ServerSetting.NdsTree
                .NdsContext = source.AuthMode.ServerSetting.NdsContext
                .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                ' A new list is created before adding, so entries already held by dest are dropped
                ' rather than duplicated. Source order is kept, with entry i becoming entry i.
                .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                    .ActiveDirectoryDomainInfoList.Add( _
                             ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))

                Next

                '機能制限
                With .FunctionLimit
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

                    ' The server-side string fields depend only on the matching boolean: True
                    ' gives "All" and False gives "Off". For example, IsEnableCopy = True yields
                    ' EnableCopy2 = "All"; no "BlackOnly" value is produced for the server
                    ' setting.
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                    If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "Off"
                    End If

                End With

            End With

        End With

        ' Only TrackType is copied for the track mode.
        With dest.TrackMode
            .TrackType = source.TrackMode.TrackType
        End With


        With dest.PublicUserSetting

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
            ' Limits and their on flags are copied as they are. The IsPrint flags of BwPrint and
            ' ColorPrint are read again below to choose the string fields.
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



                ' The boolean limits are copied first. The string fields after them are computed
                ' from the source values, not from what was just written, so neither group depends
                ' on the other.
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

                ' Print, print-send and copy follow one rule. Disabled gives "Off". Enabled with
                ' ColorPrint.IsPrint gives "All", and enabled with only BwPrint.IsPrint gives
                ' "BlackOnly". For example, IsEnablePrint = True, ColorPrint.IsPrint = False and
                ' BwPrint.IsPrint = True give "BlackOnly". If the function is enabled but neither
                ' IsPrint flag is set, the field is not assigned and keeps whatever dest already
                ' held.
                If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        .EnablePrint2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                ' Same rule as EnablePrint2, including leaving the field unassigned when neither
                ' print flag is set.
                If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        .EnablePrintSend2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan and fax send use ColorSend.IsSend instead, so once enabled they always get
                ' a value: "All" when colour sending is allowed and "BlackOnly" otherwise.
                If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                    If source.PublicUserSetting.ColorSend.IsSend Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                ' Copy follows the print rule and is decided by the print flags, not by ColorSend.
                If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                    If source.PublicUserSetting.ColorPrint.IsPrint Then
                        .EnableCopy2 = "All"
                    ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                ' Fax send follows the scan rule and is decided by ColorSend.IsSend.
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

        End With


        Return dest
    End Function


    ''' <summary>
    ''' Makes one new V51 domain entry from one V422 entry by copying Index, Entry and the domain
    ''' name. ConvertItem calls it once for each list element.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim dest As New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()


        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
