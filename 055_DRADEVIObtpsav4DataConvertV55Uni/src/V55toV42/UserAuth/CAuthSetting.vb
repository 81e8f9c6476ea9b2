' Converts the V55 user authentication settings into the V42 shape. ConvertItem copies the common,
' auth, track and public-user sections field by field. It then rewrites the parts whose meaning
' changed: the combined auth types, the UserSelect track type, and the Phase5.5 string-valued
' function limits, which are folded back into V42 booleans and into print and send colour flags.
' ConvertList converts one Active Directory domain entry and is called once for each entry of the
' server setting's domain list. The rewrites only work because they run after the plain copies
' they overwrite.
Imports DRADEVIO.bt.psa.v4

Namespace V55toV42.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' None of the source sections read here is checked for null, so all must be set. The
        ''' sections of dest are written in place, so a dest passed in is updated rather than
        ''' replaced, and a new one is created when Nothing is passed. IsNeedTrack only matters when
        ''' the source track type is UserSelect.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV42.Device.UserAuth.CAuthSetting
            Dim IIndex As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV42.Device.UserAuth.CAuthSetting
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
                    ' Combined auth modes are collapsed to a single type. DeviceAndServer takes
                    ' the source's DefaultAuthType, DeviceAndExtServer becomes Device, and any
                    ' other value is copied unchanged. For example, DeviceAndServer with
                    ' DefaultAuthType Device is stored as Device.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        '初期化は、Device選択する
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' These auth mode flags and the assigned user are copied unchanged, whichever
                    ' auth type was chosen above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        ' Domain, NTLM and NDS server settings are copied unchanged; they are kept
                        ' even when the auth type was collapsed to Device.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any domain entries dest already had. Source entries
                        ' are appended in order, each as a fresh object from ConvertList, and an
                        ' empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For IIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(IIndex)))
                        Next

                        With .FunctionLimit
                            ' The five flags copied here are overwritten by the Phase5.5 block
                            ' further down.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

                            ' These flags have no Phase5.5 string form, so they keep the values
                            ' copied here.
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            'Phase5.5
                            Dim mySourceFunction As DataObjectV55.Device.UserAuth.Parameter.CFunctionLimit
                            ' The V55 limit object is read again so that its string-valued
                            ' Phase5.5 fields, which the V42 object lacks, can be tested.
                            mySourceFunction = source.AuthMode.ServerSetting.FunctionLimit

                            ' Each V55 string flag becomes True unless it is exactly Off, so
                            ' BlackOnly and All both enable the function. The colour distinction
                            ' is dropped for the server setting, unlike for the public user below.
                            If mySourceFunction.EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If mySourceFunction.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If mySourceFunction.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If mySourceFunction.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If mySourceFunction.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With
                    End With

                End With

                'TrackMode
                With .TrackMode
                    ' UserSelect is resolved from IsNeedTrack, and other types are copied
                    ' unchanged. For example, UserSelect with IsNeedTrack False is stored as None.
                    .TrackType = source.TrackMode.TrackType
                    '//Add v4.5
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity, password and track fields are copied unchanged.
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
                    ' Limits and their on flags are kept as copied, but the IsPrint flags copied
                    ' here are overwritten further down from the Phase5.5 values.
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
                        ' This value is overwritten further down by the Scan2 and FaxSend2 rule.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' As with the server setting, the five flags copied here are replaced by
                        ' the Phase5.5 block that follows.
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

                        'Phase5.5
                        Dim SourceFunction As DataObjectV55.Device.UserAuth.Parameter.CFunctionLimit
                        SourceFunction = source.PublicUserSetting.FunctionLimit

                        ' This follows the same rule as the server setting: only Off disables, so
                        ' BlackOnly still leaves the function enabled.
                        If SourceFunction.EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If SourceFunction.EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If SourceFunction.EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If SourceFunction.EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If SourceFunction.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' All takes priority over BlackOnly across Print2, PrintSend2 and Copy2.
                        ' For example, Print2 BlackOnly with Copy2 All enables both colour and
                        ' black-and-white printing. BlackOnly with no All enables black-and-white
                        ' only. Otherwise both are off, even if a flag was copied as True above.
                        If SourceFunction.EnablePrint2 = "All" OrElse _
                            SourceFunction.EnablePrintSend2 = "All" OrElse _
                            SourceFunction.EnableCopy2 = "All" Then

                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        ElseIf SourceFunction.EnablePrint2 = "BlackOnly" OrElse _
                            SourceFunction.EnablePrintSend2 = "BlackOnly" OrElse _
                            SourceFunction.EnableCopy2 = "BlackOnly" Then

                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        Else

                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False

                        End If

                        ' Colour send is off unless Scan2 or FaxSend2 is "All".
                        ' Example: Scan2 "Off" with FaxSend2 "BlackOnly" gives IsSend False. This
                        ' overrides the IsSend value copied above.
                        If SourceFunction.EnableScan2 <> "All" AndAlso _
                            SourceFunction.EnableFaxSend2 <> "All" Then

                            dest.PublicUserSetting.ColorSend.IsSend = False

                        Else

                            dest.PublicUserSetting.ColorSend.IsSend = True

                        End If
                    End With
                End With

            End With

            ' The returned object is the same one the ByRef dest now refers to.
            Return dest
        End Function

        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Always returns a new object holding the index, entry and domain name, so the V42
            ' list shares no entry objects with the source.
            Dim dest As New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
    End Class
End Namespace
