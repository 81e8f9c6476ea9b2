' Converts V401 user-authentication settings into the V50 model. ConvertItem copies the common,
' authentication, tracking and public-user blocks onto the destination's existing sub-objects and
' renames one server type. It also derives the V50 string restriction fields ("All", "BlackOnly",
' "Off") from V401 booleans. ConvertList converts one Active Directory domain entry and is called
' once per entry while ConvertItem rebuilds the domain list.
Namespace V401toV50.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and reused when given, or created when Nothing, as CConvertDevice does.
        ''' Nested objects such as CommonMode, AuthMode, ServerSetting and PublicUserSetting are
        ''' written into, not replaced, so any field this method does not touch keeps the value dest
        ''' already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            Dim i As Int32 = 0
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser 'new in V40
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        'convert from NdsOverTcpIp to Nds
                        If (source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp") Then
                            .ServerType = "Nds"
                        Else
                            ' Any other server type string is copied unchanged.
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If

                        ' Domain names, NDS tree and context, and the password-authentication flag
                        ' pass through without change.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree 'new in V40
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext 'new in V40
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword 'new in V40
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain 'new in V50
                        ' The list is replaced on every call, so entries already on a reused dest
                        ' are dropped. The source list is read through Count and must not be
                        ' Nothing. Entries keep their source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList 'new in V50
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' The eight V401 booleans are copied as they are; the V50 string fields
                        ' below are derived from five of them.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'TFS id: 8437
                            ' New in V50
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                ' Only the function flag is consulted here, so each derived field
                                ' is two-state. For example, IsEnableCopy True and IsEnableScan
                                ' False give EnableCopy2 "All" and EnableScan2 "Off".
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
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Identity, password, track and icon fields are copied verbatim, and the counter
                ' blocks below copy limits and on/off flags without range checks.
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
                    ' The booleans are copied first. The V50 string fields after them combine each
                    ' function flag with the public user's colour permissions, so these blocks
                    ' must be filled before this point or the derivation would read stale values
                    ' on dest.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'new in V50
                        'TFS id: 8437
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            ' Print uses the print permissions: colour allowed gives "All", else
                            ' black-and-white allowed gives "BlackOnly". For example,
                            ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                            ' True give "BlackOnly". When both are False, no branch assigns, so
                            ' EnablePrint2 keeps the value dest already held.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' A disabled function gives "Off" whatever the colour flags say.
                            .EnablePrint2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            ' Print-send follows the same three-way rule as print, including
                            ' leaving the field untouched when neither colour nor black-and-white
                            ' printing is allowed.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scan uses ColorSend.IsSend instead and has an Else, so an enabled
                            ' scan is always "All" or "BlackOnly". For example, IsEnableScan True
                            ' with IsSend False gives "BlackOnly".
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            ' Copy is derived from the print permissions, not the send permission,
                            ' with the same unassigned case as print.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            ' Fax send mirrors scan and depends only on ColorSend.IsSend once the
                            ' function is enabled.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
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
            ' The returned object is the same instance now held in dest.
            Return dest
        End Function

        ''' <summary>
        ''' Copies the index, entry and domain of one domain-info item into a new V50 object; the
        ''' source is only read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
