' Converts V50 user-authentication settings into the V322 model. ConvertItem fills an existing or
' new target section by section: common mode, auth mode with its server settings, track mode and
' public user. It calls ConvertList once for each Active Directory domain entry. Several V322
' values are derived rather than copied. A "DeviceAndServer" auth type is replaced by the default
' type, and a "UserSelect" track type is resolved from IsNeedTrack. String-valued EnableX2
' settings override the boolean function limits, and for the public user they also decide colour
' print, black-and-white print and colour send. The order matters, because these derived values
' overwrite booleans copied earlier in the same method.
Imports ConvertedObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DataObjectAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports ConvertedObjectV322Parameter = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DataObjectAuthSettingParameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter


Namespace V50toV322.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Returns dest, creating it when it is Nothing; since dest is ByRef, the caller's variable
    ''' receives the new object too. Every nested source section is read without null checks. The
    ''' target's nested objects (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
    ''' PublicUserSetting and its limits) are written in place, so they must already exist.
    ''' IsNeedTrack only has an effect when the source track type is "UserSelect".
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectAuthSetting.CAuthSetting _
                                       , ByRef dest As ConvertedObjectV322.CAuthSetting _
                                       , ByVal IsNeedTrack As Boolean _
                                       ) As ConvertedObjectV322.CAuthSetting

        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New ConvertedObjectV322.CAuthSetting
        End If
        With dest
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode

                ' A "DeviceAndServer" source type is not carried over as such; the source's
                ' DefaultAuthType is stored instead. Any other type passes through unchanged. For
                ' example, "DeviceAndServer" with a default of "Server" stores "Server".
                If (source.AuthMode.AuthType = "DeviceAndServer") Then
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
                    ' A new list is assigned on every call, so domain entries already in dest are
                    ' replaced, not appended to. Each source entry is converted by ConvertList in
                    ' index order, and an empty source list leaves an empty list.
                    .ActiveDirectoryDomainInfoList = New ConvertedObjectV322Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    With .FunctionLimit

                        ' The print, scan, print-send, copy and fax-send flags copied here are
                        ' overwritten a few lines below from the EnableX2 strings. Only
                        ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb keep their
                        ' copied values.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        ' Inside this With block the members refer to the source, so the target is
                        ' named by its full path through dest. Any value other than exactly "Off"
                        ' turns the function on. For example, EnablePrint2 = "BlackOnly" sets
                        ' IsEnablePrint to True.
                        With source.AuthMode.ServerSetting.FunctionLimit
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

            With .TrackMode
                ' TrackType is copied first, then replaced only when it is "UserSelect".
                .TrackType = source.TrackMode.TrackType

                ' For example, "UserSelect" with IsNeedTrack False stores "None". Any other value,
                ' such as "OnWithUserAuthentication", is kept as copied.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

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
                ' The limit values and the IsLimitOn flags are copied unchanged. The IsPrint flags
                ' copied into BwPrint and ColorPrint below are later replaced by values derived
                ' from the EnableX2 strings.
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


                ' This copied IsSend is also overwritten further down, from the scan and fax-send
                ' strings.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' As for the server function limits, the print, scan, print-send, copy and
                    ' fax-send copies are superseded by the EnableX2 rule just below. Box, manual
                    ' address input and scan-to-USB keep the copied values.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    With source.PublicUserSetting.FunctionLimit        'V5.0.5
                        ' Uses the same rule as the server function limits: only an exact "Off"
                        ' disables the function.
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

                        'v3.0.5  add
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            ' An "All" on any of print, print-send or copy wins over "BlackOnly".
                            ' For example, EnablePrint2 = "BlackOnly" with EnableCopy2 = "All"
                            ' allows both colour and black-and-white printing.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ' This branch is reached only when none of the three is "All". One
                        ' "BlackOnly" is then enough for black-and-white-only printing. With none
                        ' of them "All" or "BlackOnly", both colour and black-and-white printing
                        ' are turned off.
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Sending is off only when scan and fax send are each "Off" or "BlackOnly".
                        ' For example, EnableScan2 = "Off" with EnableFaxSend2 = "All" gives
                        ' IsSend = True.
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With
                End With

            End With
        End With

        ' The returned object is the same one stored back through the ByRef dest.
        Return dest

    End Function


    ''' <summary>
    ''' Copies Index, Entry and the domain name into a new V322 domain entry. ConvertItem calls it
    ''' once per source list element, so entries never share an object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectAuthSettingParameter.CActiveDirectoryDomainInfo _
                                 ) As ConvertedObjectV322Parameter.CActiveDirectoryDomainInfo

        Dim dest As New ConvertedObjectV322Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

End Class
End Namespace
