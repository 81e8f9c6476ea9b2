' Converts a V521 user authentication setting into the V50 form. ConvertItem copies the common
' mode, the authentication mode with its server settings and function limits, the track mode and
' the public user setting section by section. It calls ConvertList once per Active Directory
' domain entry. Most values pass through unchanged, with three exceptions: "DeviceAndExtServer"
' becomes "Device", the five server print, print-send, copy, scan and fax-send limits are rebuilt
' from V521 string fields, and a "UserSelect" track type is resolved by IsNeedTrack.
Namespace V521toV50.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so passing Nothing creates a new setting, writes it back to the caller's
        ''' variable and returns it; DataDataToV50 calls it this way. No nested object is checked,
        ''' so every nested object of source and every dest sub-object written through a With block
        ''' must already exist.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting, _
                                    ByVal IsNeedTrack As Boolean) As DataObjectV50.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            With dest
                '----------------------------------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '----------------------------------------------------------------------------------------
                With .AuthMode
                    ' For example, "DeviceAndServer" stays "DeviceAndServer", "DeviceAndExtServer"
                    ' becomes "Device", and any other type, such as "Device", is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces dest's list before entries are added, so converting
                        ' into a reused dest does not append to earlier entries. An empty source
                        ' list leaves an empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        With .FunctionLimit
                            ' The print, scan, print-send, copy and fax-send booleans copied here
                            ' are overwritten below from the V521 string fields. Only the other
                            ' seven flags keep the V521 boolean values.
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
                            ' Each of the five limits below is False only when its V521 string
                            ' field equals "Off". Any other value gives True, including Nothing,
                            ' which the VB = operator compares as an empty string. For example,
                            ' EnablePrint2 = "On" sets IsEnablePrint to True whatever the V521
                            ' IsEnablePrint held.
                            Dim Source_V521 As DataObjectV521.Device.UserAuth.Parameter.CFunctionLimit = source.AuthMode.ServerSetting.FunctionLimit
                            If Source_V521.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False ' will be treatly as limit off in v50-2
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True ' will be treatly as limit all in v50-2
                            End If

                            If Source_V521.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If


                            If Source_V521.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If


                            If Source_V521.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If Source_V521.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With
                '----------------------------------------------------------------------------------------
                With .TrackMode
                    ' TrackType is copied first and then checked, so every value other than
                    ' "UserSelect" passes through unchanged.
                    .TrackType = source.TrackMode.TrackType

                    ' For "UserSelect", IsNeedTrack True gives "OnWithUserAuthentication" and
                    ' False gives "None". DataDataToV50 supplies this flag from
                    ' BulkFunctionConvertUserSelect.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                '----------------------------------------------------------------------------------------
                With .PublicUserSetting
                    ' The public user's identity, address, password, overwrite flag, track and
                    ' icon fields are copied exactly as the source holds them.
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
                    ' The total, black-and-white and color print limits keep their on/off flag and
                    ' limit value, and color send keeps its send flag.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint 'B_W > Change To  Black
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
                        .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                End With
            End With
            Return dest

        End Function


        ''' <summary>
        ''' Builds a new V50 domain entry from one V521 entry and keeps its Index, Entry and domain
        ''' name. The converted list therefore keeps the source order and indices.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class


End Namespace
