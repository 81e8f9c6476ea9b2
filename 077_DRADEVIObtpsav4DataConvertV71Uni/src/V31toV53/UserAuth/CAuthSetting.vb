' Copies a version 3.1 user authentication setting object into its version 5.3 counterpart, field
' by field. ConvertItem drives the whole conversion: it maps flags through the Common.CCommon
' helpers and turns the server and public-user function limits into "All", "BlackOnly" or "Off"
' strings. It also builds the authentication server list by calling the ConvertList overloads.
' That server list is always rebuilt as a new list of exactly twenty entries, real ones first and
' numbered blanks after, and each real entry built by a ConvertList overload passes its EditFlag
' through SetEditFlag.
Namespace V31toV53.UserAuth

''' <summary>
''' Holds only shared conversion methods; the constructor is empty, so instances carry no state.
''' </summary>
Public Class CAuthSetting
#Region "Constructor /Destructor"
	Public Sub New()
	End Sub
#End Region
#Region "Method"
	''' <summary>
	''' Fills dest from source and returns it; because dest is ByRef, a caller passing Nothing gets
	''' the newly created object back in its own variable as well as in the return value.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
		Dim server As String
		Dim i As Integer = 0

		' An existing dest is reused, so every field written below overwrites it, and fields not
		' written here keep their old values.
		If dest Is Nothing Then
			dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
		End If

		With dest
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			With .CommonMode
				.LimitAction = source.CommonMode.LimitAction
				.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
				.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
			End With
			With .AuthMode
				' Keeps AuthType aside so the server list below is filled with real entries only
				' when it equals "Server".
				server = source.AuthMode.AuthType
				.AuthType = source.AuthMode.AuthType
				.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
				.AssignedAuthUser = source.AuthMode.AssignedAuthUser
				.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
				.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
				With .ServerSetting
					' Server function limits are two-valued: each IsEnable* flag on the source
					' gives "All" when True and "Off" otherwise, with no black-and-white option as
					' in the public user mapping further down.
					With .FunctionLimit
						.IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
						.IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
						.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
						.IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
						.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
						.IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

						'V4.1:ÉRÉsÅ[Å¶ÉgÉâÉbÉNóp
						If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"

                        End If
                        'V4.1:ÉXÉLÉÉÉìÅ¶ÉgÉâÉbÉNóp
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"

                        End If
                        'V4.1:ÉvÉäÉìÉgÅ¶ÉgÉâÉbÉNóp
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"

                        End If
                        'V4.1:FAXÅ¶Ej¼ÑýÄý Óème—p
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"

                        End If
                        'V4.1:Å¶Ίپ¼ÝÉvÉäÉìÉgçÌèúóp
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"

                        End If
                    End With
                    ' Server connection values are copied as they are, with no conversion.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '20Én
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Copies every domain entry with no upper limit, into a new list that replaces
                    ' whatever dest held before.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next i

                    ' count is the index of the next blank entry; it starts at 1 so that, with no
                    ' real entries, the blanks run from 1 to 20.
                    Dim count As Integer = 1
                    ' The server list is also recreated, so a reused dest never keeps entries from
                    ' an earlier call.
                    .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    If server = "Server" Then
                        ' There is no Case Else: any other server type leaves DefaultServer
                        ' untouched and count at 1, giving twenty blank entries.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name, whereas Nds and Ntlm use "1", the index of their single
                                ' real entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                count = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains follow the first entry, so the list never
                                    ' passes 20; with 25 domains, i runs 0 to 24 but only 0 to 18
                                    ' are added, count ends at 21 and no padding follows.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        count += 1
                                    End If
                                Next i
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                count = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                count = 2
                        End Select
                    End If

                    ' Pads the list with empty entries numbered from count through 20. When
                    ' AuthType is not "Server", count stays 1 and 20 blank entries are added. For
                    ' Nds or Ntlm there is one real entry plus blanks 2 to 20. Padding runs only
                    ' while count is 20 or below.
                    If count <= 20 Then
                        For i = count To 20
                            Dim info As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' Blank indices come from the loop counter, not from the source: an
                            ' Active Directory list with 5 domains has count 7 here and gets
                            ' blanks "7" to "20", while its real entries keep their source Index
                            ' values.
                            info.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(info)
                        Next i
                    End If

                End With
            End With
            With .TrackMode
                ' TrackType is copied unchanged.
                .TrackType = source.TrackMode.TrackType
            End With
            With .PublicUserSetting
				' Public user identity fields, password included, are copied unchanged.
				.AuthNo = source.PublicUserSetting.AuthNo
				.UserType = source.PublicUserSetting.UserType
				.Address = source.PublicUserSetting.Address
				.UserName = source.PublicUserSetting.UserName
				.OverWritePassword = source.PublicUserSetting.OverWritePassword
				.Password = source.PublicUserSetting.Password
				.TargetTrackType = source.PublicUserSetting.TargetTrackType
				.TrackID = source.PublicUserSetting.TrackID
				.TrackName = source.PublicUserSetting.TrackName
				' Public user limits are three-valued: a disabled function gives "Off", and an
				' enabled one is refined to "All" or "BlackOnly" from the colour settings of the
				' source.
				With .FunctionLimit
					.IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
					.IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
					.IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
					.IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
					.IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
					.IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    'V4.1:ÉRÉsÅ[Å¶ÉgÉâÉbÉNóp
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' Colour printing wins over black-and-white; if neither ColorPrint nor
                        ' BwPrint IsPrint is True, EnablePrint2 is not assigned and keeps its
                        ' previous value in dest.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"

                    End If
                    'V4.1:ÉvÉäÉìÉgÅ¶ÉgÉâÉbÉNóp
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' Print-send follows the same colour and black-and-white rule as printing,
                        ' including leaving the value unassigned when neither IsPrint is True.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"

                    End If
                    'V4.1:ÉXÉLÉÉÉìÅ¶ÉgÉâÉbÉNóp
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Scanning depends on ColorSend alone, so an enabled scan is always "All"
                        ' or "BlackOnly" and is never left unassigned.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"

                    End If

                    'V4.1:ÉRÉsÅ[Å¶ÉgÉâÉbÉNóp
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy follows the print colour flags, not the send flags, and like
                        ' printing it is left unassigned when neither IsPrint is True.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"

                    End If

                    'V4.1:FAXÅ¶Ej¼ÑýÄý Óème—p
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax sending, like scanning, follows ColorSend and always gets one of the
                        ' three values.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"

                    End If

                End With

                ' The counters and limits are read from the source, so the mapping above does not
                ' depend on the order in which dest's ColorPrint and BwPrint are filled.
                With .TotalPrint
					.Limit = source.PublicUserSetting.TotalPrint.Limit
					.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
				End With
				With .BwPrint
					.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
					.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
					.Limit = source.PublicUserSetting.BwPrint.Limit
				End With
				With .ColorPrint
					.IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
					.IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
					.Limit = source.PublicUserSetting.ColorPrint.Limit
				End With
				' Only the send flag of ColorSend is carried over.
				.ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
			End With
		End With

		' Returns the same object that dest now refers to.
		Return (dest)
	End Function
	''' <summary>
	''' Copies one domain entry into the version 5.3 domain type, reusing dest if given; Index,
	''' Entry and the domain name are copied without conversion.
	''' </summary>
	Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		If dest Is Nothing Then
			dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		End If

		With dest
			.Index = source.Index
			.Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

		Return (dest)
	End Function
    ''' <summary>
    ''' Builds the first server entry from the single server setting; the entry's type decides which
    ''' of the domain, tree or NTLM fields becomes ServerName.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            ' No Case Else: an unknown server type returns a new entry with nothing assigned, and
            ' ConvertItem never calls this overload in that case.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' Each of the three types gets Index "1", which ConvertItem relies on when it
                    ' sets count to 2 right after adding this entry.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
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

        Return (dest)
    End Function

    ''' <summary>
    ''' Turns one extra Active Directory domain into a server entry; unlike the first entry, its
    ''' Index and IsEntryInfo come from the source domain.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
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
    ''' Receives the entry's EditFlag by reference; Appended is written back as Appended, and any
    ''' other value is left as it was.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
#End Region
End Class

End Namespace
