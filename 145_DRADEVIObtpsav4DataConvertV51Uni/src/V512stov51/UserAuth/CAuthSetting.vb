' Converts the user-authentication settings block from the 5.1.2s model to the 5.1 model.
' ConvertItem walks the common mode, the authentication mode with its server setting and function
' limits, the track mode and the public-user setting. It copies each field and writes into the
' nested objects that dest already holds. ConvertList converts one Active Directory domain entry
' and is called once per entry in the server setting's list. Besides the direct copies,
' ConvertItem derives the 5.1 string-valued permission fields such as EnablePrint2 from 5.1.2s
' Boolean flags, using one rule for the server setting and another for the public user.
Option Explicit On

Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V512stov51.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' If dest is Nothing, a new setting is created and stored back into the caller's variable
		''' through ByRef. Otherwise the caller's object is overwritten field by field and returned.
		''' Every nested source object read below, such as
		''' source.AuthMode.ServerSetting.FunctionLimit, must be non-null.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V512s.Device.UserAuth.CAuthSetting, ByRef dest As V51.Device.UserAuth.CAuthSetting) As V51.Device.UserAuth.CAuthSetting
			Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New v51.Device.UserAuth.CAuthSetting
            End If

            ' The nested groups on dest (CommonMode, AuthMode, ServerSetting, FunctionLimit,
            ' TrackMode, PublicUserSetting and its limit groups) are filled in place and never
            ' replaced, so dest must already hold them.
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
                        ' The domain list is always replaced with a new one before filling, so any
                        ' entries already in dest are dropped.
                        .ActiveDirectoryDomainInfoList = New V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' The loop appends one converted entry per source entry, in index order,
                        ' so the count and order are preserved. An empty source list leaves the
                        ' new list empty because the loop runs from 0 to -1.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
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

                            ' For the server setting, each 5.1 string flag follows only its own
                            ' Boolean: True gives "All" and False gives "Off", and "BlackOnly" is
                            ' never produced here. For example, IsEnableCopy = False sets
                            ' EnableCopy2 to "Off", while IsEnableCopy itself is still copied as
                            ' False above.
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
                    End With
                End With
                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                'PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity and credential fields, including Password, are copied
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

                        ' For the public user, print-type flags combine the function switch with
                        ' the print colour limits. Off gives "Off", on with colour printing gives
                        ' "All", and on with only black-and-white printing gives "BlackOnly". For
                        ' example, IsEnablePrint = True, ColorPrint.IsPrint = False and
                        ' BwPrint.IsPrint = True yields "BlackOnly". If the switch is on but both
                        ' IsPrint flags are False, no branch assigns EnablePrint2, so it keeps
                        ' whatever value dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same rule as print and is judged by the same
                        ' ColorPrint and BwPrint flags. It has the same unassigned case when
                        ' neither flag is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send look at ColorSend.IsSend instead of the print flags,
                        ' and every branch assigns a value. When enabled without colour sending,
                        ' the result is always "BlackOnly"; BwPrint is not consulted.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print colour flags, like print. An enabled copy with
                        ' neither ColorPrint.IsPrint nor BwPrint.IsPrint set therefore leaves
                        ' EnableCopy2 unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors the scan rule and is keyed on ColorSend.IsSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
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
		''' Each call copies one domain entry into a new 5.1 object, so the result never shares an
		''' instance with an existing list. Index is copied as-is rather than renumbered from the
		''' loop position.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As V512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim dest As New V51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			With dest
				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain
			End With
			Return dest
		End Function

	End Class

End Namespace
