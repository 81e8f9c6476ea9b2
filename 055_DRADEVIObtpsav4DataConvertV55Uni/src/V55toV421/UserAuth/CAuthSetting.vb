' Converts V55 user authentication settings into the V421 model. ConvertItem fills a
' caller-supplied or newly created V421 setting section by section, copying most values directly.
' It remaps the values V421 cannot hold as they are: combined device and server auth types, and
' the "UserSelect" track type, which is resolved by the IsNeedTrack flag from the caller. The
' string-valued function limits become booleans and also set the public user's color print, black
' print and color send flags. ConvertList converts one Active Directory domain entry, and
' ConvertItem calls it for each entry in turn.
Namespace V55toV421.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and is also returned. Its nested parts are written into rather than
        ''' created, so they must already exist on dest: CommonMode, AuthMode with its ServerSetting
        ''' and FunctionLimit, TrackMode, and PublicUserSetting with its print parts. Every matching
        ''' part of source must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV421.Device.UserAuth.CAuthSetting
            ' i serves only as the index of the domain list loop below.
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CAuthSetting
            End If
            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthMode
                With .AuthMode
                    ' Resolves combined auth types. "DeviceAndServer" takes the source's
                    ' DefaultAuthType, "DeviceAndExtServer" becomes "Device", and any other value
                    ' is copied unchanged. For example, a V55 "DeviceAndExtServer" arrives as
                    ' "Device" whatever its DefaultAuthType is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        If source.AuthMode.AuthType = "DeviceAndExtServer" Then
                            .AuthType = "Device"
                        Else
                            .AuthType = source.AuthMode.AuthType
                        End If
                    End If

                    ' These flags are copied unchanged, whichever AuthType was chosen above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'Server Setting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        'Domain Info List
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list assigned just above is always new, so entries already on
                        ' dest are dropped. The loop runs 0 to Count-1, so an empty source list
                        ' leaves it empty, and the entries keep their order.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit
                            ' All eight booleans are copied first. Print, Scan, PrintSend, Copy
                            ' and FaxSend are then overwritten below from the string fields, so
                            ' only Box, ScanToUsb and AddressManualInput keep the copied value.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' The inner With switches to the source, which is why the targets
                            ' below are spelled out in full through dest.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Only the exact value "Off" disables a function; any other value,
                                ' such as "BlackOnly" or "All", enables it. For example,
                                ' EnableCopy2 "BlackOnly" sets IsEnableCopy to True.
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
                End With
                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Only "UserSelect" is rewritten. It becomes "OnWithUserAuthentication" when
                    ' IsNeedTrack is True and "None" otherwise. Every other track type passes
                    ' through as copied.
                    If .TrackType = "UserSelect" Then
                        'Convert TrackType to V421 valid value base on application option
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                'Public User Setting
                With .PublicUserSetting
                    ' Identity and credential fields, the password included, are copied unchanged.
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
                    'Total Print
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'BW Print
                    With .BwPrint
                        ' IsLimitOn and Limit stay as copied. IsPrint here and in ColorPrint is
                        ' overwritten further down from EnablePrint2, EnablePrintSend2 and
                        ' EnableCopy2.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Color Print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Color Send
                    With .ColorSend
                        ' This copied value is replaced below from EnableScan2 and EnableFaxSend2.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'Function Limit
                    With .FunctionLimit
                        ' As in the server setting, five of these copied booleans are replaced
                        ' below by the "Off" test on the string fields. Box, AddressManualInput
                        ' and ScanToUsb keep the copied value.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' ColorPrint.IsPrint is True only when one of Print, PrintSend and Copy is
                        ' "All". One "All" or "BlackOnly" among them enables black printing. For
                        ' example, Print "Off", PrintSend "BlackOnly" and Copy "Off" gives black
                        ' only. All three "Off" gives neither, because the last branch takes any
                        ' other value, not just "None".
                        With source.PublicUserSetting.FunctionLimit
                            ' Same rule as for the server limits: only "Off" gives False. For
                            ' example, EnableScan2 "All" sets IsEnableScan to True.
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

                            'ColorPrint, BWPrint        EnablePrint EnablePrintSend EnableCopy option
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                '  Value “All”              Color Print On / Black Print On 
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                If .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                    ' Value “BlackOnly”     Color Print Off / Black Print On 
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = True
                                Else
                                    '  Value “None”             Color Print Off / Black Print Off
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = False
                                End If
                            End If
                            'Send option
                            If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
                                ' This branch is reached unless Scan or FaxSend is "All"; for
                                ' example, Scan "Off" with FaxSend "BlackOnly" gives False.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds one new V421 entry from a single V55 domain entry by copying its index, entry
        ''' value and domain name. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _CActiveDirectoryDomainInfo As New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With _CActiveDirectoryDomainInfo
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            'Return 
            Return _CActiveDirectoryDomainInfo
        End Function

    End Class

End Namespace
