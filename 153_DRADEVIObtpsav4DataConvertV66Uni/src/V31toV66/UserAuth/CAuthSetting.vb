' Converts a V31 user-authentication setting into its V66 form. ConvertItem walks the setting
' level by level. It copies plain values, turns V31 string flags into Booleans through
' CCommon.ChengeBoolean, and derives the V66 "2" function-limit strings from V31 Boolean flags. It
' also builds the V66 authentication server list from the V31 server setting with the ConvertList
' overloads, padding it so it always ends with 20 entries. Each server entry built from source
' data has its edit flag passed through SetEditFlag, which turns Deleted into Modified.
Option Strict On

Namespace V31toV66.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' Fills dest, creating it when Nothing is passed, and returns it; since dest is ByRef, the
		''' caller's variable receives the same instance. The nested With blocks write into
		''' sub-objects of dest, such as CommonMode, AuthMode and ServerSetting, without creating
		''' them, so these must already exist on a V66 setting. Each source sub-object is read
		''' without a Nothing check.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV66.Device.UserAuth.CAuthSetting) As v4.DataObjectV66.Device.UserAuth.CAuthSetting
			Dim iLooper As Integer = 0

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting
			End If

			With dest

				'Param
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				'CommonMidレベル
				With .CommonMode
					.LimitAction = source.CommonMode.LimitAction
					.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
					.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
				End With

				'AuthModeレベル
				With .AuthMode
					' Kept so the server-list branch below can test the source auth type from
					' inside the nested With blocks.
					Dim sAuthType As String = source.AuthMode.AuthType
					.AuthType = source.AuthMode.AuthType
					.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
					.AssignedAuthUser = source.AuthMode.AssignedAuthUser
					.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
					With .ServerSetting
						With .FunctionLimit
							.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
							.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
							.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
							.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
							.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
							.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

							' These "2" fields come from the V31 Boolean IsEnable flags, not from
							' the string flags converted just above: True gives "All", otherwise
							' "Off".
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

						.ServerType = source.AuthMode.ServerSetting.ServerType
						.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
						.NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
						.NdsTree = source.AuthMode.ServerSetting.NdsTree
						.NdsContext = source.AuthMode.ServerSetting.NdsContext
						.AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
						.DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

						' The V66 domain list is rebuilt from scratch on every call and takes
						' every V31 domain entry, with no cap on the count.
						.ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
						For iLooper = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
							.ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iLooper), Nothing))
						Next

                        ' iPriorityIndex is the first list position still empty; it ends one past
                        ' the last real entry so the padding loop below can fill the rest.
                        Dim iPriorityIndex As Integer = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfoList
						' Real server entries are added only for auth type "Server" with a server
						' type of "ActiveDirectory", "Nds" or "Ntlm". Any other combination leaves
						' iPriorityIndex at 1, and the list becomes 20 blank entries.
						If sAuthType = "Server" Then
							Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The primary entry built from the server setting takes
                                    ' position 1, so domain entries can fill at most positions 2
                                    ' to 20.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    iPriorityIndex = 2

                                    'エントリー
                                    For iLooper = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
										' At most 19 domain entries are added. With 5 domains,
										' iPriorityIndex ends at 7 and blanks 7 to 20 follow,
										' giving 1 + 5 + 14 = 20 entries. With 25 domains, only
										' the first 19 are taken, iPriorityIndex becomes 21, and
										' no blanks are added.
										If iLooper < 19 Then
											.AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iLooper)))
                                            iPriorityIndex = iPriorityIndex + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm get a single primary entry with default server
                                    ' "1", so blanks fill positions 2 to 20.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    iPriorityIndex = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    iPriorityIndex = 2

                            End Select
						End If

                        'データのないIndexに対し、空データを設定する
                        If iPriorityIndex <= 20 Then
                            ' Each blank entry carries only its position as Index text, for
                            ' example "2" through "20" when one real entry exists.
                            For iLooper = iPriorityIndex To 20
                                Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = iLooper.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

					End With
				End With

				'TrackModeレベル
				With .TrackMode
					.TrackType = source.TrackMode.TrackType
				End With

				'PublicUserSettingレベル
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

					'PublicUserSetting->FunctionLimit
					With .FunctionLimit
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

						' For print, print-send and copy, an enabled function becomes "All" when
						' the V31 colour print flag is on and "BlackOnly" when only
						' black-and-white print is on. When neither is on, the V66 value is not
						' assigned here and keeps whatever dest already held.
						If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrint2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrint2 = "BlackOnly"
							End If
						Else
							.EnablePrint2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnablePrintSend2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						Else
							.EnablePrintSend2 = "Off"
						End If
						' Scan and fax send check only the colour send flag: enabled with colour
						' send gives "All", enabled without it gives "BlackOnly", and disabled
						' gives "Off".
						If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
							If source.PublicUserSetting.ColorSend.IsSend = True Then
								.EnableScan2 = "All"
							Else
								.EnableScan2 = "BlackOnly"
							End If
						Else
							.EnableScan2 = "Off"
						End If
						If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
							If source.PublicUserSetting.ColorPrint.IsPrint = True Then
								.EnableCopy2 = "All"
							ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
								.EnableCopy2 = "BlackOnly"
							End If
						Else
							.EnableCopy2 = "Off"
						End If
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

					'PublicUserSetting->TotalPrint
					With .TotalPrint
						.Limit = source.PublicUserSetting.TotalPrint.Limit
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
					End With

					'PublicUserSetting->BwPrint
					With .BwPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
						.Limit = source.PublicUserSetting.BwPrint.Limit
					End With

					'PublicUserSetting->ColorPrint
					With .ColorPrint
						.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
						.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
						.Limit = source.PublicUserSetting.ColorPrint.Limit
					End With

					'PublicUserSetting->ColorSend
					With .ColorSend
						.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
					End With
				End With
			End With

			Return dest
		End Function
        ''' <summary>
        ''' Copies one Active Directory domain entry into the V66 domain list type, creating dest
        ''' when Nothing is passed; Index and Entry stay strings here, unlike in the server-list
        ''' overload below.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

		''' <summary>
		''' Builds the primary server-list entry from the server setting. "ActiveDirectory" and
		''' "Ntlm" become an entry at Index "1" named after their domain. "Nds" only sets
		''' IsEntryInfo to False and leaves Index and the names unset. Any other server type returns
		''' an entry with nothing assigned.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        '--- Index
                        .Index = "1"
                        '--- エントリー
                        .IsEntryInfo = True
                        '--- サーバー名
                        .ServerName = source.ActiveDirectoryDomain
                        '--- 認証方式
                        .ServerType = "ActiveDirectory"
                        '--- 優先サーバー
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag property ByRef copies it in and writes the result
                        ' back to the property after the call, so the change reaches dest.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        '--- エントリー
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        '--- Index
                        .Index = "1"
                        '--- エントリー
                        .IsEntryInfo = True
                        '--- 認証方式
                        .ServerType = "Ntlm"
                        '--- サーバー名
                        .ServerName = source.NtlmDomain
                        '--- NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Turns one V31 domain entry into a server-list entry. Index is taken from the source, not
        ''' from the entry's position in the list. The Entry text becomes IsEntryInfo through
        ''' ChengeBoolean, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Only Deleted is changed, to Modified; every other value is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
