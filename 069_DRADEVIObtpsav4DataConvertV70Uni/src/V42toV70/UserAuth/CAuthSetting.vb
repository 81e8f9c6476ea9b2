' Converts V42 user authentication settings to V70. ConvertItem copies the common mode, the
' authentication mode with its server settings, the track mode and the public user settings into
' the destination's existing sub-objects, and rebuilds the Active Directory domain list through
' ConvertList. V70 adds string-valued per-function limits that the V42 objects do not have, so
' they are derived from the V42 boolean flags. Server settings map each flag to "All" or "Off".
' Public user settings also weigh the colour print and colour send permissions, choosing "All",
' "BlackOnly" or "Off". Source parts are read without Nothing checks.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
#End Region

Namespace V42toV70.UserAuth

Public Class CAuthSetting

#Region "Function"
#Region "CAuthSetting"
    ''' <summary>
    ''' CAuthSetting ConvertItem
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV70.Device.UserAuth.CAuthSetting) As DataObjectV70.Device.UserAuth.CAuthSetting
        ' Loop index for the Active Directory domain list rebuilt below.
        Dim count As Integer = 0
        ' Because dest is ByRef, a Nothing argument is replaced by a new V70 setting that the
        ' caller's variable also receives.
        If dest Is Nothing Then
            dest = New DataObjectV70.Device.UserAuth.CAuthSetting
        End If

        ' dest's CommonMode, AuthMode, TrackMode and PublicUserSetting objects are written into
        ' rather than replaced, so each must exist on dest. The matching parts of source must also
        ' be non-Nothing.
        With dest

            '-------------------------------CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '---------------------------------End
            '-------------------------------AuthMode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                '-------------------------------ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is always rebuilt, dropping any entries dest held. Each
                    ' source entry becomes a new object through ConvertList, in the same order.
                    ' For example, two source domains give two new entries at positions 0 and 1.
                    .ActiveDirectoryDomainInfoList = New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(count)))
                    Next


                    '-------------------------------FunctionLimit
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
                        ' Server-side limits carry no colour information, so each derived string
                        ' is only "All" or "Off", taken from the matching V42 flag. For example,
                        ' IsEnableCopy True gives EnableCopy2 "All", and False gives "Off".
                        ' EnableScan2, EnablePrintSend2, EnableFaxSend2 and EnablePrint2 below
                        ' follow the same rule.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With
                    '---------------------------------End
                    '---------------------------------End
                End With
            End With
            '---------------------------------End

            '-------------------------------TrackMode
            .TrackMode.TrackType = source.TrackMode.TrackType
            '---------------------------------End

            '-------------------------------PublicUserSetting
            With .PublicUserSetting
                ' Public user fields are copied unchanged, including Password and
                ' OverWritePassword.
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

                '-------------------------------TotalPrint
                With .TotalPrint
                    ' Page limits are copied as they are, together with their on/off flags, with
                    ' no range check.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                '---------------------------------End

                '-------------------------------BwPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                '---------------------------------End

                '-------------------------------ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                '---------------------------------End

                '-------------------------------ColorSend
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                '---------------------------------End

                '-------------------------------FunctionLimit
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

                    ' For public users, the print limit also depends on colour. Enabled with
                    ' colour printing allowed gives "All". Enabled with only black-and-white
                    ' allowed gives "BlackOnly". Enabled with neither allowed leaves EnablePrint2
                    ' unassigned, keeping what dest held. Example: IsEnablePrint True,
                    ' ColorPrint.IsPrint False, BwPrint.IsPrint True gives "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send is decided by the same ColorPrint and BwPrint flags as printing,
                    ' not by ColorSend. When neither is allowed, EnablePrintSend2 is likewise left
                    ' unassigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan is keyed on ColorSend.IsSend and has no unassigned case. Enabled
                    ' scanning gives "All" when colour sending is allowed, otherwise "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the print rule: ColorPrint picks "All" and BwPrint picks
                    ' "BlackOnly". With neither allowed, EnableCopy2 keeps dest's value.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule. For example, IsEnableFaxSend True with
                    ' ColorSend.IsSend False gives "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
                '---------------------------------End
            End With
            '---------------------------------End

        End With

        ' Returns the same instance that dest now refers to, whether it was passed in or created
        ' above.
        Return dest

    End Function
#End Region

#Region "ConvertListADDomain"
    ''' <summary>
    ''' Copies one Active Directory domain entry, meaning its index, entry and domain name, into a
    ''' new V70 object. It converts a single item, and ConvertItem calls it once for each element of
    ''' the source domain list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        dest.Index = source.Index
        dest.Entry = source.Entry
        dest.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
