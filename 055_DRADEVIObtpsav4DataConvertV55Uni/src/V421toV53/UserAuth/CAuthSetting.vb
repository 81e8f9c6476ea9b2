' Converts V421 user-authentication settings into the V53 model. ConvertItem works through the
' common mode, the authentication mode with its server settings, the track mode and the
' public-user settings, copying matching fields. It then derives the V53 string fields, such as
' EnablePrint2 and EnableCopy2, from the V421 booleans. Server-level function limits become
' two-state values, "All" or "Off", while public-user limits become three-state values that also
' check the color and black-and-white permissions. ConvertList supplies one converted Active
' Directory domain entry at a time for the server-setting list.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V421toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: when it is Nothing it is replaced by a new setting that the caller sees
        ''' and that is also returned. The nested objects of dest (CommonMode, AuthMode,
        ''' ServerSetting, FunctionLimit, PublicUserSetting and its limit blocks) are written into
        ''' in place, so they must already exist. The source and every nested source object are
        ''' likewise read without null checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            Dim idx As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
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
                        ' The domain list is replaced rather than merged, then filled in source
                        ' order, so no stale dest entries survive; an empty source list leaves it
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))

                        Next

                        With .FunctionLimit
                            ' The V421 booleans are copied unchanged, and the derived string
                            ' fields below are computed from the same source values, so the five
                            ' derived fields always agree with their booleans.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput


                            ' These server-level derived values are two-state: each V421 boolean
                            ' maps to "All" when True and to "Off" otherwise. There is no
                            ' black-only case because the color permissions are not checked here.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                    End With
                End With

                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity, password, track assignment and icon are copied field
                    ' by field, with no lookup, validation or transformation.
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

                    'TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BWPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'FunctionLimit
                    With .FunctionLimit
                        ' The booleans are copied before the derived string fields are set, so
                        ' dest carries both forms.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'print
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        'print send
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'scan
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'copy
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'Fax
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If


                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds one new V53 domain-info entry from one V421 entry, copying Index, Entry and
        ''' ActiveDirectoryDomain unchanged; ConvertItem calls it once per list element.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim item As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With item
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return item
        End Function


    End Class

End Namespace
