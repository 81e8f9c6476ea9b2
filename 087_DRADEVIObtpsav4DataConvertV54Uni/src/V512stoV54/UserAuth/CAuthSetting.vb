' Converts the user-authentication settings from the V512s model into the V54 model. ConvertItem
' walks the common mode, the authentication mode with its server settings and function limits, the
' track mode and the public user setting, copying each field by name. It calls ConvertList once
' per Active Directory domain entry. It also derives the V54 string-valued function limits, the
' fields ending in 2, from the V512s booleans. Server-side limits become "All" or "Off", while
' public-user limits can also become "BlackOnly", depending on the colour and black-and-white
' print or send permissions.
Imports ACW = DRADEVIO.bt.psa.v4.DataObjectV512s.Device
Imports ACWP = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V512stoV54.UserAuth
	Public Class CAuthSetting

        ''' <summary>
        ''' dest is reused when given and created when Nothing, and the same object is returned.
        ''' Every nested source object (CommonMode, AuthMode, ServerSetting, FunctionLimit,
        ''' TrackMode, PublicUserSetting and its print and send parts) must be non-Nothing, and the
        ''' matching nested members of dest must already exist.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As ACW.UserAuth.CAuthSetting, ByRef dest As V54.Device.UserAuth.CAuthSetting) As V54.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New V54.Device.UserAuth.CAuthSetting()
            End If

            With dest
                'AuthSetting CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthSetting AuthMode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' Server type, domain names and the password-authentication flag are copied
                    ' unchanged before the domain list is rebuilt.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, so converting twice into the
                        ' same dest does not append duplicate domain entries.
                        .ActiveDirectoryDomainInfoList = New V54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The source list is cast to CollectionBase to read Count and is walked by
                        ' index, so entries keep their order and each becomes a new V54 object.
                        For i = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList, System.Collections.CollectionBase).Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        'AuthSetting FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            ' On the server side each derived limit has only two states, with no
                            ' black-only level: True maps to "All" and False to "Off". For
                            ' example, IsEnableCopy True gives EnableCopy2 "All".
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

                'AuthSetting TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'AuthSetting PublicUserSetting
                With .PublicUserSetting
                    ' Identity, password and track fields of the public user are copied unchanged,
                    ' with the password taken as the source holds it.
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

                    'AuthSetting TotalPrint
                    With .TotalPrint
                        ' Limits and their on flags are copied as raw values, with no range check
                        ' or clamping.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'AuthSetting BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'AuthSetting ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'AuthSetting ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'AuthSetting FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        ' For the public user, print, print-send and copy each take three states
                        ' from the enable flag and the colour and black-and-white print
                        ' permissions, and colour wins when both are set. For example,
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' give "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend on ColorSend.IsSend rather than the print
                        ' permissions and check no black-and-white flag, so an enabled function
                        ' always gets "All" or "BlackOnly". For example, IsEnableScan True with
                        ' IsSend False gives "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule, so IsEnableCopy True with both
                        ' ColorPrint.IsPrint and BwPrint.IsPrint True gives "All".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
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

            Return dest
        End Function
		''' <summary>
		''' Converts one domain entry, not a list, by copying Index, Entry and the domain name into
		''' a new V54 object; source must not be Nothing.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As ACWP.CActiveDirectoryDomainInfo) As V54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim _list = New V54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
			With _list
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return _list
		End Function

    End Class
End Namespace
