' Converts the V66 user-authentication settings into the V62 form, copying most values across and
' adjusting those that V62 represents differently. ConvertItem walks the common mode, the auth
' mode with its server setting, the track mode and the public-user setting, in that order. It
' calls ConvertList once per Active Directory domain entry. Three translations happen along the
' way: "DeviceAndExtServer" becomes "Device", five V66 string function limits collapse into V62
' booleans, and a "UserSelect" track type is resolved by the caller's IsNeedTrack flag.
Namespace V66toV62.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Every nested object of source is dereferenced without checks, so all of them must be
    ''' non-Nothing. On dest, the nested objects are written through rather than created, so they
    ''' must already exist on the object passed in or constructed here. A newly created dest reaches
    ''' the caller through the ByRef parameter as well as the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV62.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV62.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        If dest Is Nothing Then dest = New DataObjectV62.Device.UserAuth.CAuthSetting
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With .AuthMode
                ' Only "DeviceAndExtServer" is rewritten, to "Device". "DeviceAndServer" and every
                ' other value are copied unchanged, so the first and last branches give the same
                ' result.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.AuthType 'Serverのときはそのまま変換
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device" 'Deviceに変換
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                ' The remaining auth-mode flags and the server fields, including the Active
                ' Directory, NTLM and NDS values, are copied as-is.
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
                    ' The destination list is always replaced with a new one and refilled in
                    ' source order, so entries already on dest are dropped. An empty source list
                    ' leaves it empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    '2.1A031
                    With .FunctionLimit
                        ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                        ' IsEnableFaxSend are copied here but then overwritten by the string
                        ' checks below. Their final values therefore come from EnablePrint2 and
                        ' its sibling strings, not from these booleans.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice 'mobile
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint 'mobile Add
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                        ' ↓↓↓ 57502: Color/Function: Relationship issue after Bulk setting
                        '62には、ColorPrintEx(IsCopyEnable同等)もColorPrint2(IsPrintEnable、IsPrintScanEnable同等)もない。
                        Dim SourceOption As DataObjectV66.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                        ' Each of these five checks reduces a V66 string to a V62 flag. Exactly
                        ' "Off" gives False, and any other value, such as "BlackOnly" or "All",
                        ' gives True, so a black-only limit and an unrestricted one both end up
                        ' enabled. The writes use the full dest path, which reaches the same
                        ' FunctionLimit object the surrounding With refers to.
                        If SourceOption.EnablePrint2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If SourceOption.EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If SourceOption.EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If SourceOption.EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If SourceOption.EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                        ' ↑↑↑ 57502: Color/Function: Relationship issue after Bulk setting
                    End With

                End With
            End With
            With .TrackMode
                ' The type is copied first and then tested on dest, so only an exact "UserSelect"
                ' is resolved. IsNeedTrack True gives "OnWithUserAuthentication", and False gives
                ' "None"; all other types pass through.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then .TrackType = "OnWithUserAuthentication" Else .TrackType = "None"
                End If
            End With
            With .PublicUserSetting
                ' The public user's identity, password and track fields are copied verbatim,
                ' including OverWritePassword and Password as given.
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
                ' TotalPrint, BwPrint and ColorPrint each copy their Limit together with
                ' IsLimitOn, so a limit keeps its on/off state after conversion.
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
                '2.1A031
                With .FunctionLimit
                    ' Unlike the server setting above, the public user's string limits such as
                    ' EnablePrint are copied unchanged rather than reduced to booleans.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice 'mobile
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint 'mobile Add
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds one new V62 domain entry carrying the source's Index, Entry and domain name.
    ''' ConvertItem calls it once per list element and adds the result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim sendinfo As New DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With sendinfo
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return sendinfo
    End Function

End Class
End Namespace
