' Converts V67 user authentication settings into the V74 model. ConvertItem copies the common
' mode, the authentication mode with its server settings, the track mode and the public user
' settings field by field. It calls ConvertList once per Active Directory domain entry. Most
' values pass through unchanged, but three kinds are rewritten on the way. A combined
' device-and-server auth type becomes the source's default type, five server function limits are
' taken from their string forms, and a UserSelect track mode becomes a fixed mode chosen by
' IsNeedTrack.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V67toV74.UserAuth
Public Class CAuthSetting

#Region "Convert Class Property to Class Variable"

    ''' <summary>Convert Class Property to Class Variable</summary>
    ''' <param name="source">Source Class(V67)</param>
    ''' <param name="dest">Destination Class(V74)</param>
    ''' <returns>Destination Class(V74)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV74.Device.UserAuth.CAuthSetting
        ' Loop index for the Active Directory domain list below.
        Dim i As Integer = 0
        'Check destination is same or not
        If dest Is Nothing Then
            ' Passing Nothing, as the device converter does, creates a new setting that is also
            ' written back through the ByRef dest. Otherwise the members of the existing dest are
            ' overwritten.
            dest = New DataObjectV74.Device.UserAuth.CAuthSetting
        End If

        ' source and every nested part read below must not be Nothing, since none of them is
        ' checked: CommonMode, AuthMode with ServerSetting and its FunctionLimit, TrackMode and
        ' PublicUserSetting.
        With dest
            'Variable
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' The combined "DeviceAndServer" type is not carried over; it collapses to the
                ' source's DefaultAuthType. Any other type, including an empty one, is copied as
                ' is.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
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

                    ' A new list replaces any list dest already had and then gets one converted
                    ' entry per source entry, in the same order. An empty source list gives an
                    ' empty list; a missing one fails on Count.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next i

                    ' These Boolean copies are only a starting point. Five of them (print, scan,
                    ' print send, copy and fax send) are overwritten from the string fields
                    ' further down, so that block must stay after these lines.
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

                        '2012/02/10 >>>
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                        '2012/02/10 <<<

                        '2012/3/8 >>>
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Inside this With the leading dot refers to the source limits, so
                            ' results are written through the full dest path. Only the exact
                            ' string "Off" gives False. Any other value, including "On", an empty
                            ' string or Nothing (which VB compares as empty), gives True. For
                            ' example, EnableCopy2 = "Off" sets IsEnableCopy to False even when
                            ' the source's IsEnableCopy was True.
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
                        '2012/3/8 <<<
                    End With
                End With
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' After the plain copy, UserSelect is the only value rewritten: it becomes
                ' "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise. Every
                ' other track type passes through untouched.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            ' Public user settings are copied field by field with no mapping, and the password is
            ' carried over exactly as the source holds it.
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
                ' The total, black-and-white and color print limits are copied per field, with no
                ' check of the limits against each other or against their IsLimitOn flags.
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
                ' Only IsSend is copied, into the ColorSend object dest already holds.
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                With .FunctionLimit
                    ' Unlike the server limits above, these limits are copied directly with no
                    ' "Off" rewriting, so their V67 values reach V74 unchanged.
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
                    '2012/02/10 >>>
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    '2012/02/10 <<<
                End With
            End With
        End With

        'Return new class.
        Return dest
    End Function

#End Region

#Region "Convert List"

    ''' <param name="source">Source class</param>
    ''' <returns>Destination class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        'Declare work variable.
        Dim dest As New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        '2012/12/26 >>>
        dest.Index = source.Index                           'int
        ' Index, Entry and ActiveDirectoryDomain are the only fields copied. The returned object
        ' is always new, so the list built in ConvertItem shares no entries with the source.
        dest.Entry = source.Entry                           'string
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain    'string
        '2012/12/26 <<<

        'Return new class.
        Return dest
    End Function


#End Region

End Class
End Namespace
