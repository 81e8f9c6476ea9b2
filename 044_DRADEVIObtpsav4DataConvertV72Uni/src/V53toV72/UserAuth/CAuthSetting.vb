' Converts a V53 user-authentication setting into its V72 form by copying the common, auth-mode,
' server, track and public-user sections field by field. ConvertItem drives the conversion. It
' calls ConvertList once per Active Directory domain entry to build a fresh V72 list. A few values
' are reshaped rather than copied. A combined device-and-server auth type collapses to its default
' type, and five server function flags are derived from string fields. A user-select track type is
' resolved with the caller's IsNeedTrack flag. The caller may pass an existing V72 object to
' update, or Nothing to get a new one.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V53toV72.UserAuth
    '''-----------------------------------------------------------------------------
    ''' <summary>
    '''     Class CAuthSetting </summary>
    '''-----------------------------------------------------------------------------
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef, so when the caller passes a Nothing variable, the new object created here
        ''' is also stored back into that variable. When dest already exists, any member this method
        ''' does not write keeps its previous value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V53.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As V72.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As V72.Device.UserAuth.CAuthSetting
            Dim I As Integer
            If IsNothing(dest) Then
                dest = New V72.Device.UserAuth.CAuthSetting
            End If
            With dest
                'Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '[[Start CR-00015-001] [V1.100]
                'Auth Mode
                With .AuthMode
                    ' The V72 side receives one auth type. A V53 "DeviceAndServer" value is
                    ' replaced by the source's DefaultAuthType; any other value is copied
                    ' unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    '[[End CR-00015-001] [V1.100]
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
                        '[117][V1.521] i-options Support User Login By Only Password Setting 
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new list, even when dest was
                        ' passed in, so old V72 entries never survive. A source list with zero
                        ' entries leaves it empty.
                        .ActiveDirectoryDomainInfoList = New V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For I = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each entry is turned into a new V72 object, so dest shares no list
                            ' items with source.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(I)))
                        Next
                        'Function Limit
                        With .FunctionLimit
                            ' For print, scan, print-send, copy and fax-send, these boolean copies
                            ' are overwritten below by the string "2" fields. Only the other seven
                            ' flags actually come from these copies.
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
                            ' Inside this block the implicit target is the source, which is why
                            ' the writes spell out the full dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' A flag is false only when the string is exactly "Off"; any other
                                ' value, including an empty string, makes it true. For example,
                                ' EnablePrint2 = "On" with IsEnablePrint = False still gives
                                ' IsEnablePrint = True.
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
                'Track Mode
                With .TrackMode
                    ' The source track type is copied first, then a "UserSelect" value is resolved
                    ' here. With IsNeedTrack True it becomes "OnWithUserAuthentication", otherwise
                    ' "None". Any other type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                'Public User Setting
                With .PublicUserSetting
                    ' The public user's identity, password and track link are copied as stored,
                    ' with no check or re-encoding.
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
                    ' Total, black-and-white and color print limits are copied member by member
                    ' into the objects dest already holds.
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
                    ' Only IsSend is copied from ColorSend; any other ColorSend member on dest
                    ' keeps its value.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    'Virtual Function Limit of Public User
                    With .FunctionLimit
                        ' All limits for the public user come from PublicUserSetting. These use
                        ' EnablePrint and its siblings, not the "2" fields that set the server flags above.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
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
        ''' Despite its name, this converts a single domain entry, not a list. It returns a new
        ''' object holding the index, entry and domain name.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim rtn As V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            rtn = New V72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            rtn.Index = source.Index
            rtn.Entry = source.Entry
            rtn.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return rtn
        End Function
    End Class
    '[[End CR-00005-116] [V1.520]
End Namespace
