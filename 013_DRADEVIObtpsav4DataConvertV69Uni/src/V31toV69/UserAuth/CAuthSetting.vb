' Converts a v3.1 authentication setting into its v6.9 form section by section: edit flag, common
' mode, auth mode with its server settings, track mode and the public user. String flags become
' Booleans through CCommon.ChengeBoolean. The extra "2" permission fields are derived as "All",
' "BlackOnly" or "Off" from the source's Boolean flags. The ConvertList overloads build the domain
' entries and authentication-server entries that ConvertItem adds to its lists. SetEditFlag marks
' each new server entry as Appended when it carries Registered. The server list is always padded
' so its indices run up to 20.
Namespace V31toV69.UserAuth
''' <summary>
''' Class name: CAuthSetting
''' Description: Auth Setting convert class
''' Create User: v4 Developer Team
''' Create Date: Nov 16, 2011
''' Change History:
'''     2011/11/16
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' Function name: ConvertItem
    ''' Description: Convert authentication setting
    ''' Create User: v4 Developer Team
    ''' Create Date: 
    ''' Change History:
    '''     2012/03/12
    ''' </summary>
    ''' <param name="source">Source</param>
    ''' <param name="dest">Dest</param>
    ''' <returns>destination object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting) _
        As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting

        ' A passed-in dest is filled in place and returned. For Nothing, a new object is created,
        ' and because dest is ByRef the caller's variable receives it too.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting()
        End If
        ' The nested With blocks read sub-objects of both source and dest without creating them,
        ' so every section must already exist on both; a Nothing section raises
        ' NullReferenceException.
        With dest
            'Edit Flag
            .EditFlag = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.GetEditFlag(source.EditFlag)
            '************************************************Common Mode *********************************************************
            'LimitAction
            With .CommonMode
                ' LimitAction is copied as-is, while the two flags below arrive as strings and are
                ' turned into Booleans.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            '************************************************Auth Mode *********************************************************
            Dim authType As String

            ' authType is captured here because the server-list decision further down runs inside
            ' the ServerSetting block, where AuthMode is no longer the With target.
            With .AuthMode
                authType = source.AuthMode.AuthType

                'Change date 2012/04/02
                .AuthType = source.AuthMode.AuthType
                ' Each string flag goes through ChengeBoolean, so an empty or missing value
                ' becomes False and non-Boolean text throws.
                .IsListOn = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    ' The Is* Booleans are set from the source's string flags. The "2" fields
                    ' below instead read the source's own Is* Boolean properties.
                    With .FunctionLimit
                        .IsEnablePrint = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' Server function limits have only two states here: the source's enabled
                        ' flag gives "All" and anything else gives "Off", with no "BlackOnly"
                        ' case.
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With
                    ' Server identity fields are copied unchanged as the source holds them.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is replaced rather than appended to, so entries already in
                    ' dest are discarded. Each item is built as a new object because Nothing is
                    ' passed as its dest.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    Dim i As Integer = 0
                    ' An empty source list skips the loop and leaves an empty domain list.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next

                    'Server authentication information
                    Dim idx As Integer = 1
                    ' The server list is also rebuilt. idx holds the next index that the padding
                    ' loop will fill, starting at 1.
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only the "Server" auth type with a recognised server type adds real entries.
                    ' Every other case leaves idx at 1, so the list ends up as 20 blank entries
                    ' indexed "1" to "20".
                    If authType = "Server" Then
                        Dim servertype As String
                        servertype = source.AuthMode.ServerSetting.ServerType
                        If servertype = "ActiveDirectory" Then
                            ' For Active Directory the first entry comes from the server setting
                            ' itself, with index "1". Then at most 19 domains follow, keeping the
                            ' list at 20 entries. Example: 3 domains give 4 entries and idx 5, so
                            ' padding adds indices 5 to 20. With 25 domains, only i = 0 to 18 are
                            ' added, idx reaches 21 and padding is skipped.
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            idx = 2

                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                If i < 19 Then
                                    ' Entries built from domains keep the source's own Index text;
                                    ' idx only counts how many were added.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                    idx = idx + 1
                                End If
                            Next
                        ElseIf servertype = "Nds" Then
                            ' NDS and NTLM each add a single entry from the server setting. The
                            ' NDS entry gets only IsEntryInfo set to False.
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            idx = 2

                        ElseIf servertype = "Ntlm" Then
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            idx = 2
                        End If
                    Else
                    End If

                    ' Padding entries carry only an Index, as the text of each number from idx
                    ' through 20.
                    If idx <= 20 Then
                        For i = idx To 20
                            Dim info As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            info.Index = i.ToString
                            .AuthenticationServerInfoList.Add(info)
                        Next
                    End If
                End With

            End With


            '************************************************Track mode *********************************************************
            With .TrackMode
                ' Track type is copied unchanged.
                .TrackType = source.TrackMode.TrackType
            End With
            '************************************************Public User *********************************************************

            With .PublicUserSetting
                ' Public user identity and track fields, including the password, are copied as the
                ' source holds them.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                With .FunctionLimit
                    ' As in the server section, the Is* Booleans come from the source's string
                    ' flags, while the "2" fields below use the source's Boolean properties.
                    .IsEnablePrint = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' For print, an enabled function gives "All" when colour print is allowed and
                    ' "BlackOnly" when only black-and-white print is. If neither is allowed,
                    ' EnablePrint2 keeps whatever value dest already held. PrintSend and Copy
                    ' follow the same rule.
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

                    ' Scan and fax send depend on the colour-send flag instead. When enabled, they
                    ' always get a value: "All" with colour send and "BlackOnly" without it.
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

                ' Counter limits are copied as-is; their on/off switches are string flags
                ' converted to Booleans.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    ' Only the send flag exists for colour send.
                    .IsSend = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        ' The same object stored in the caller's dest variable is returned.
        Return dest
    End Function


    ''' <summary>
    ''' Function name: ConvertList
    ''' Description：Convert server setting list
    ''' Create User: v4 Developer Team
    ''' Create Date: 
    ''' Change History: 
    '''     2012/02/21
    ''' </summary>
    ''' <param name="source">Source</param>
    ''' <param name="dest">dest</param>
    ''' <returns>destination object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Builds or fills a domain entry by copying Index, Entry and the domain name unchanged.
        ' ConvertItem always passes Nothing, so a new entry is made each time.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest

            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Function name: ConvertList
    ''' Description：Convert server setting list
    ''' Create User: v4 Developer Team
    ''' Create Date: 
    ''' Change History: 
    '''     2012/07/20
    ''' </summary>
    ''' <param name="source">Source</param>
    ''' <returns>destination object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds the first authentication-server entry from the server setting, according to its
        ' type. A type other than the three handled returns the entry with its default values.
        Dim dest As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With dest
            Select Case source.ServerType
                Case Is = "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Because EditFlag is a property passed ByRef, Visual Basic passes a copy and
                    ' writes the result back after the call. That is what lets SetEditFlag change
                    ' it.
                    SetEditFlag(dest.EditFlag)
                Case Is = "Nds"
                    ' The NDS entry gets no Index, server type or server name here.
                    .IsEntryInfo = False
                    SetEditFlag(dest.EditFlag)
                Case Is = "Ntlm"
                    ' NTLM uses the NTLM domain both as the server name and as the NTLM info
                    ' domain.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(dest.EditFlag)
            End Select
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Function name: ConvertList
    ''' Description：Convert server setting list
    ''' Create User: v4 Developer Team
    ''' Create Date: 
    ''' Change History:
    ''' </summary>
    ''' <param name="source">Source</param>
    ''' <returns>destination object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Turns one Active Directory domain into a server entry. Its Index comes from the source,
        ' and its string Entry flag becomes IsEntryInfo through ChengeBoolean.
        Dim dest As New DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With dest
            .Index = source.Index
            .IsEntryInfo = DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(dest.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Function name: SetEditFlag
    ''' Description: Set edit flag
    ''' Create User: v4 Developer Team
    ''' Create Date: Nov 16, 2011
    ''' Change History:
    '''     2011/11/16
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag)
        ' Only Registered changes, to Appended; any other edit flag is left as it was.
        Select Case (enmEditFlag)
            Case Is = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
End Class
End Namespace
