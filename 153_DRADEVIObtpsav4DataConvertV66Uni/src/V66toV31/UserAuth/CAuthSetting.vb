' Converts the V66 authentication settings into the V31 form. ConvertItem copies the common mode,
' the authentication mode with its server settings, the tracking mode and the public user
' settings. Along the way it turns V66-only values into the nearest V31 ones: combined auth types
' collapse to one type, a user-selectable tracking type is fixed by the caller's flag, and the V66
' string function limits override the boolean flags copied just before them. ConvertList converts
' one Active Directory domain entry and is called once per entry while the server settings are
' built.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V66toV31.UserAuth
    ''' <summary>
    ''' AuthorSetting Konverter für V66 zu V3.x
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Writes into dest, creating it when Nothing is passed, and returns that same object.
        ''' IsNeedTrack matters only when the source tracking type is "UserSelect".
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, _
                ByRef dest As DataObjectV31.Device.UserAuth.CAuthSetting, _
                ByVal IsNeedTrack As Boolean) As DataObjectV31.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list below.
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV31.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    ' The common mode values are copied unchanged.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' V31 gets a single type instead of a combined mode. "DeviceAndServer" takes
                    ' whatever the source's DefaultAuthType holds, and "DeviceAndExtServer" always
                    ' becomes "Device". Any other value, such as "Device" itself, is copied as is.
                    Select Case source.AuthMode.AuthType
                        Case "DeviceAndServer"
                            .AuthType = source.AuthMode.DefaultAuthType
                        Case "DeviceAndExtServer"
                            .AuthType = "Device"
                        Case Else
                            .AuthType = source.AuthMode.AuthType
                    End Select

                    ' These flags and the assigned user are copied unchanged, whatever AuthType
                    ' became above.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        ' Server type, domain names and the password flag are copied as they are.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced by a fresh one, so entries already on dest
                        ' are dropped. Source entries are converted one at a time in their
                        ' original order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV31.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        With .FunctionLimit
                            ' These six copies are provisional. The block below overwrites five of
                            ' them from the V66 string fields, so only IsEnableBox keeps its
                            ' copied value.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            'V66 -> ommit
                            With CType(source.AuthMode.ServerSetting.FunctionLimit, DataObjectV66.Device.UserAuth.Parameter.CFunctionLimit)
                                ' Only the exact value "Off" disables a function; any other value,
                                ' such as "All" or "BlackOnly", enables it because the V31 flag is
                                ' a plain boolean. The inner With targets the source, so dest is
                                ' named in full.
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

                ' The tracking type is copied first, then only "UserSelect" is resolved; every
                ' other tracking type passes through unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        ' Example: with IsNeedTrack True, "UserSelect" becomes
                        ' "OnWithUserAuthentication"; with False, it becomes "None".
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields are copied
                    ' unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    With .BwPrint
                        ' The IsPrint values copied for black-and-white and colour printing, and
                        ' ColorSend.IsSend, are overwritten further down from the V66 string
                        ' limits. Only Limit and IsLimitOn keep their copied values.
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
                        ' As with the server function limit, these booleans are overwritten just
                        ' below, except IsEnableBox.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                        With CType(source.PublicUserSetting.FunctionLimit, DataObjectV66.Device.UserAuth.Parameter.CFunctionLimit)
                            ' Same rule as for the server function limit: exactly "Off" gives
                            ' False, and anything else gives True.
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
                            ' The print, print-send and copy fields are weighed together, and
                            ' "All" wins over "BlackOnly". Example: EnablePrint2 "BlackOnly" with
                            ' EnableCopy2 "All" allows both colour and black-and-white. With no
                            ' "All" but at least one "BlackOnly", only black-and-white is allowed.
                            ' With neither value in any of the three, both are turned off.
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Colour sending stays allowed unless scan and fax send are both
                            ' exactly "Off". For example, scan "Off" with fax send "All" still
                            ' sets IsSend to True.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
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
        ''' Converts one domain entry into a new V31 object, copying Index, Entry and the domain
        ''' name unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim ret As New DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ret.Index = source.Index
            ret.Entry = source.Entry
            ret.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return ret
        End Function
    End Class
End Namespace
