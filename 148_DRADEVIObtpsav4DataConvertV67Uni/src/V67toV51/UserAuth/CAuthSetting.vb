' Converts a V67 authentication setting into V51 form across its common mode, authentication mode
' with server settings, track mode and public-user setting. ConvertItem fills either a
' caller-supplied V51 object or a new one, walking the source tree with nested With blocks, so
' every sub-object along the way is dereferenced without checks. Most fields are copied as they
' are, while the auth type, the track type and the public user's print, send and function
' permissions are rewritten by rules. ConvertList converts the Active Directory domain entries one
' at a time for ConvertItem.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace V67toV51.UserAuth
    ''' <summary>
    ''' Converts user authentication settings, including server and public-user function limits,
    ''' from V67 to V51.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: when it is Nothing, a new object is created, written back to the caller's
        ''' variable and returned. When a filled dest is passed, fields not set here keep their old
        ''' values, while the domain list is replaced outright. IsNeedTrack matters only when the
        ''' source track type is "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV51.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.CAuthSetting
            End If
            Dim iPos As Integer = 0

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    ' Only "DeviceAndExtServer" is changed, to "Device"; "DeviceAndServer" and
                    ' every other value are copied unchanged, so the first and last branches
                    ' assign the same value.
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

                        ' The list is rebuilt rather than appended to, so a reused dest keeps none
                        ' of its old domain entries. Entries are converted in index order, and an
                        ' empty source list leaves the new list empty; the source list itself must
                        ' not be Nothing, since its Count is read.
                        .ActiveDirectoryDomainInfoList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        'ActiveDirectoryDomainInfoList
                        For iPos = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iPos)))
                        Next

                        'FunctionLimit
                        With .FunctionLimit
                            ' The server-side function limits are plain one-to-one copies, unlike
                            ' the public-user limits below, which are recomputed from strings.
                            .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                            .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                            .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                            .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                            .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        End With

                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' A "UserSelect" track type is replaced by a fixed choice: IsNeedTrack True
                    ' gives "OnWithUserAuthentication" and False gives "None". Any other track
                    ' type is kept as copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied unchanged.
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
                    ' The IsPrint and IsSend values copied in these blocks are overwritten below
                    ' from the V67 string limits.
                    With .TotalPrint
                        ' The total-print limit and its switch are copied as they are; the string
                        ' rules below leave them alone.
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

                        ' The five Boolean limits copied just above are overwritten here from the
                        ' V67 string fields, so only those strings decide them. Any value other
                        ' than exactly "Off", including Nothing, enables the function.
                        With source.PublicUserSetting.FunctionLimit
                            ''20171211 modify for No.1020 PCCS Start
                            'Update by 20150710 For Setup List Function Modify(PDL->ALL) For Task 15227
                            If .EnablePrint2 = "Off" Then
                                ' Each of the five function switches depends only on its own
                                ' string, unlike the color permissions below, which combine
                                ' several strings.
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
                            'End Update
                            ''20171211 modify for No.1020 PCCS end

                            If .EnablePrint2 = "All" OrElse _
                                .EnablePrintSend2 = "All" OrElse _
                                .EnableCopy2 = "All" Then
                                ' Print permissions follow the most permissive of the print,
                                ' print-send and copy strings. Any "All" enables both color and
                                ' black-and-white; failing that, any "BlackOnly" enables
                                ' black-and-white only; otherwise both are off. For example, print
                                ' "BlackOnly" with copy "All" gives both True, while print "Off"
                                ' with the other two Nothing gives both False.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                If .EnablePrint2 = "BlackOnly" OrElse _
                                    .EnablePrintSend2 = "BlackOnly" OrElse _
                                    .EnableCopy2 = "BlackOnly" Then
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = True
                                Else
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = False
                                End If
                            End If
                            If .EnableScan2 = "Off" AndAlso _
                                    .EnableFaxSend2 = "Off" Then
                                ' Color send is denied only when both the scan and the fax-send
                                ' strings are exactly "Off"; scan "Off" with fax-send Nothing or
                                ' any other value still gives True.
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
        ''' Copies one Active Directory domain entry (index, entry and domain) into a new V51
        ''' object; source must not be Nothing. ConvertItem calls it once per element, so list order
        ''' is kept.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
