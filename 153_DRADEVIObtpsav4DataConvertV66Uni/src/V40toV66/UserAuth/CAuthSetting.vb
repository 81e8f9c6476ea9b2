' Converts the V40 user-authentication settings into the V66 model. ConvertItem walks the common
' mode, authentication mode, server setting, track mode and public-user sections. It turns V40
' string flags into Booleans through CCommon and derives the newer All/BlackOnly/Off limit
' strings. The ConvertList overloads build single entries: a copied Active Directory domain entry,
' or an authentication-server entry built from the whole server setting or from one domain entry.
' In every branch, the authentication-server list ends with exactly twenty entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V40toV66.Common


Namespace V40toV66.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' Fills dest in place, creating it when Nothing. Because dest is ByRef, the caller's
		''' variable then holds that object. The nested CommonMode, AuthMode, ServerSetting,
		''' TrackMode and PublicUserSetting objects on dest are written into, not created, so they
		''' must already exist. Every matching section of source must also be non-Nothing.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
																ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting) As DataObjectV66.Device.UserAuth.CAuthSetting

			' Shared counter for the domain-list copy, the server-list build and the padding loop.
			Dim i As Integer = 0

			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.CAuthSetting
			End If

			With dest

				'EditFlag
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)

				' LimitAction is copied as is. The two no-auth flags go through ChengeBoolean, so
				' empty V40 text becomes False.
				With .CommonMode

					.LimitAction = source.CommonMode.LimitAction


					.IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

				End With

				' Kept for the later "Server" check, which decides whether any real
				' authentication-server entries are built.
				Dim strAuthType As String = (source.AuthMode.AuthType)


				' Authentication Mode
				With .AuthMode

					.AuthType = source.AuthMode.AuthType


                        .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                        .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                        .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                        .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                        With .ServerSetting

                            With .FunctionLimit
                                ' The Is* flags come from the V40 string properties.
                                ' IsEnableScanToUsb and IsEnableAddressManualInput are copied
                                ' straight across.
                                .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                                .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                                .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                                .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                                .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                                .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                                .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                                .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                                '#13753
                                If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                                If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                                If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                                If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                                If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"
                                '   #13753
                            End With


                            .ServerType = source.AuthMode.ServerSetting.ServerType
                            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                            .NdsTree = source.AuthMode.ServerSetting.NdsTree
                            .NdsContext = source.AuthMode.ServerSetting.NdsContext
                            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                            'ActiveDirectory Domain List
                            .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                            ' Every source domain entry is copied, however many there are. The
                            ' explicit Nothing selects the two-argument overload and makes it
                            ' create each V66 entry. The source list must not be Nothing.
                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                            Next

                            ' nRet is the next free slot number in the twenty-slot server list. It
                            ' stays 1 when no real entry is added, e.g. when the auth type is not
                            ' "Server" or the server type matches none of the cases below.
                            Dim nRet As Integer = 1
                            .AuthenticationServerInfoList = New DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                            If (strAuthType = "Server") Then

                                Select Case source.AuthMode.ServerSetting.ServerType

                                    ' Slot 1 is built from the server setting itself, then up to
                                    ' nineteen domain entries follow.
                                    Case "ActiveDirectory"

                                        ' Default Server
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                        '################################################# AUTHENTICATION SERVER LIST 1
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        nRet = 2

                                        '################################################# AUTHENTICATION SERVER LIST 2～
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Entries past the nineteenth are skipped. With 25
                                            ' domain entries, only i = 0 to 18 are added, so nRet
                                            ' ends at 21 and no padding follows. Added entries
                                            ' keep the source's Index, not nRet.
                                            If i < 19 Then
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                                nRet += 1
                                            End If
                                        Next

                                    ' Nds and Ntlm add only slot 1, with DefaultServer fixed to
                                    ' "1", so padding starts at 2.
                                    Case "Nds"

                                        ' Default Server
                                        .DefaultServer = "1"

                                        '################################################# AUTHENTICATION SERVER LIST 1
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        nRet = 2

                                    Case "Ntlm"

                                        ' Default Server
                                        .DefaultServer = "1"

                                        '################################################# AUTHENTICATION SERVER LIST 1
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        nRet = 2

                                End Select

                            End If

                            ' Pads the list with empty entries numbered nRet to 20. For example,
                            ' with 3 domain entries nRet is 5, so 16 placeholders follow the 4
                            ' real entries. With no real entry, all twenty are placeholders.
                            If (nRet <= 20) Then

                                Dim objNoEntry As DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo


                                For i = nRet To 20
                                    objNoEntry = New DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                    objNoEntry.Index = i.ToString
                                    .AuthenticationServerInfoList.Add(objNoEntry)
                                Next
                            End If

                        End With
                    End With


				'Track Mode
                    With .TrackMode
                        ' Only TrackType is carried over for track mode.
                        .TrackType = source.TrackMode.TrackType
                    End With

				' Public User Setting
				With .PublicUserSetting
					' The public user's identity, password and track fields are copied one to one
					' without conversion.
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

					With .FunctionLimit
						.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
						.IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
						.IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput


						' This applies to print, print-send and copy. Enabled with colour printing
						' gives "All", enabled with only black-and-white printing gives
						' "BlackOnly", and disabled gives "Off". If enabled but neither print flag
						' is set, the *2 value keeps whatever dest already held. The tests read
						' the source's Boolean IsPrint, so they don't depend on the dest print
						' sections set below.
						If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
							If (source.PublicUserSetting.ColorPrint.IsPrint) Then
								.EnablePrint2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							.EnablePrint2 = "Off"
						End If
						If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
							If (source.PublicUserSetting.ColorPrint.IsPrint) Then
								.EnablePrintSend2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If
						' Scan and fax send test colour sending instead. Enabled with colour gives
						' "All" and enabled without it gives "BlackOnly", so an enabled scan or
						' fax always gets a value.
						If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
							If (source.PublicUserSetting.ColorSend.IsSend) Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If
						If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
							If (source.PublicUserSetting.ColorPrint.IsPrint) Then
								.EnableCopy2 = "All"
							ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
								.EnableCopy2 = "BlackOnly"
							End If
						Else
							.EnableCopy2 = "Off"
						End If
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

					' Limits are copied as they are. The LimitOn, Print and Send strings go
					' through ChengeBoolean.
					.TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
					.TotalPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

					.BwPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
					.BwPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
					.BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit

					.ColorPrint.IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
					.ColorPrint.IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
					.ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit

					.ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

				End With
			End With

			Return dest

		End Function


		''' <summary>
		''' Copies Index, Entry and ActiveDirectoryDomain unchanged, creating dest when Nothing. It
		''' hands dest back both through the ByRef parameter and as the return value.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
																ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			End If

			With dest

				.Index = source.Index
				.Entry = source.Entry
				.ActiveDirectoryDomain = source.ActiveDirectoryDomain

			End With

			Return dest
		End Function


		''' <summary>
		''' Builds slot 1 of the server list from the whole server setting. Active Directory and
		''' Ntlm take Index "1", are marked as entries and use their domain as the server name. Nds
		''' only clears IsEntryInfo. Any other server type returns the new object untouched.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) _
																	As DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
			Dim dest As New DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo

			With dest

				Select Case source.ServerType
					Case "ActiveDirectory"

						.Index = "1"
						.IsEntryInfo = True
						.ServerName = source.ActiveDirectoryDomain

						.ServerType = "ActiveDirectory"
						.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

						' EditFlag is passed ByRef, so a Registered value on the new entry is
						' written back as Appended.
						SetEditFlag(.EditFlag)


					Case "Nds"
						.IsEntryInfo = False

						SetEditFlag(.EditFlag)

					Case "Ntlm"

						.Index = "1"
						.IsEntryInfo = True

						.ServerType = "Ntlm"
						.ServerName = source.NtlmDomain
						.NtlmInfo.NtlmDomain = source.NtlmDomain

						SetEditFlag(.EditFlag)


				End Select
			End With

			Return dest

		End Function

        ''' <summary>
        ''' Builds a server entry from one Active Directory domain entry. It keeps the entry's Index
        ''' and turns its Entry text into IsEntryInfo, so empty text gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                                    As DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With

            Return dest

        End Function

		''' <summary>
		''' Only Registered changes, to Appended. Every other edit flag is left as it is.
		''' </summary>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag)
			Select Case enmEditFlag

				Case CEnumDefine.EEditFlag.Registered
					enmEditFlag = CEnumDefine.EEditFlag.Appended
			End Select
		End Sub

	End Class
End Namespace
