' Converts a V30 user-authentication setting object into its V50 counterpart, copying the common,
' auth, track and public-user settings field by field. ConvertItem drives the conversion and calls
' the ConvertList overloads. Those overloads turn V30 domain entries and the V30 server setting
' into V50 domain-info and authentication-server entries. The V50 authentication-server list is
' built in a fixed order: the primary server from the server setting, then up to 19 Active
' Directory domain entries, then empty placeholder entries up to index 20. The per-function "2"
' fields are derived as "All", "BlackOnly" or "Off" from the V30 function and color flags.
Namespace V30toV50.UserAuth
    ''' <summary>
    ''' Has only shared members and keeps no state between calls, so callers need no instance and
    ''' the methods can be called in any order.
    ''' </summary>
    Public Class CAuthSetting

#Region "Convert V30 To V50"

        ''' <summary>
        ''' Convert Item V30 To V50
        ''' </summary>
        ''' <param name="source">V30</param>
        ''' <param name="dest">v50</param>
        ''' <returns>v50</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting

            ' Loop counter used by the domain-copy loops and the placeholder loop; each For
            ' statement sets its own start value, so earlier loops leave nothing behind for later
            ' ones.
            Dim I As Integer = 0

            ' dest is ByRef, so when the caller passes Nothing the new V50 object is written back
            ' to the caller's variable as well as returned; an existing dest is filled in place
            ' and keeps any fields this method does not assign.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The edit flag goes through Common.CCommon.GetEditFlag rather than a direct copy,
                ' because the V30 and V50 flag types differ.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'Auth Mode
                With .AuthMode
                    ' The auth type is read into a local before the nested With blocks, so the
                    ' Select Case below can branch on it while the With targets point at the
                    ' server setting.
                    Dim authonwType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'V30 ServerSetting
                    With .ServerSetting
                        'Function Limit
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The "2" level fields are derived from the V30 IsEnable* properties,
                            ' not from the Enable* values converted just above. For the server
                            ' function limit, true maps to "All" and false to "Off", with no
                            ' black-only level.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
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

                        ' The domain-info list is replaced with a new instance, so any entries
                        ' already in dest are dropped. This copy takes every V30 domain entry with
                        ' no count limit, unlike the authentication-server list built below.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For I = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(I), Nothing))
                        Next

                        ' intIdx is the index the first placeholder will get. It stays 1 when no
                        ' real server is added, becomes 2 after the primary server, and grows by
                        ' one for each domain entry added after that.
                        Dim intIdx As Integer = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only the "Server" auth type adds real server entries. Any other auth
                        ' type leaves intIdx at 1, so the list ends up as 20 placeholders indexed
                        ' 1 to 20.
                        Select Case authonwType
                            Case "Server"
                                '2-1.各種ServerInfoに反映する
                                Dim strServerType As String
                                ' A server type other than ActiveDirectory, Nds or Ntlm matches no
                                ' branch below, leaving DefaultServer unassigned and intIdx at 1.
                                strServerType = source.AuthMode.ServerSetting.ServerType
                                If strServerType = "ActiveDirectory" Then
                                    ' For Active Directory the default server is the default
                                    ' domain name, whereas the Nds and Ntlm branches set it to
                                    ' "1", the index of their single primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIdx = 2
                                    '2-2.DominListの符号を逆にする
                                    '（原本：SRV02, SRV01 ．．．） → (複写：SRV03, SRV02, SRV01 ．．．)
                                    For I = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' I < 19 caps the added domain entries at 19, so together
                                        ' with the primary entry the list holds at most 20 real
                                        ' servers. For example, 25 V30 domains add entries only
                                        ' for I = 0 to 18, leaving intIdx at 21. Each entry keeps
                                        ' the V30 domain's own Index, not intIdx.
                                        If (I < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(I)))
                                            intIdx += 1
                                        End If
                                    Next
                                ElseIf strServerType = "Nds" Then
                                    ' Nds and Ntlm add only the primary server entry built from
                                    ' the server setting; no domain entries follow.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIdx = 2
                                ElseIf strServerType = "Ntlm" Then
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIdx = 2
                                End If
                        End Select
                        '2-3.足りてないサーバーを追加する
                        '（原本：SRV03, SRV02, SRV01 ... ）→(複写：SRV20,...SRV03, SRV02, SRV01 ．．．)
                        If intIdx <= 20 Then
                            ' Pads the list with blank entries numbered intIdx to 20. For example,
                            ' Active Directory with 5 domains leaves intIdx at 7, so placeholders
                            ' 7 to 20 are added, 20 entries in all. With 19 or more domains intIdx
                            ' is 21 and the loop adds nothing.
                            For I = intIdx To 20
                                ' Each placeholder gets only its Index string; every other field
                                ' keeps whatever the V50 constructor gives it.
                                Dim server As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                server.Index = I.ToString()
                                .AuthenticationServerInfoList.Add(server)
                            Next


                        End If

                    End With
                End With
                'Track Mode
                With .TrackMode
                    ' The track type is copied as-is, with no mapping between V30 and V50 values.
                    .TrackType = source.TrackMode.TrackType
                End With
                'Public User Setting
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied directly,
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
                    'Function Limit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print, print-send and copy take their level from the print color flags.
                        ' If color printing is allowed the level is "All"; otherwise, if
                        ' black-and-white printing is allowed, it is "BlackOnly". If neither is
                        ' allowed the field is not assigned and keeps the value dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send use the color-send flag instead, falling back to
                        ' "BlackOnly" whenever color sending is off. So an enabled scan or fax
                        ' function is always assigned a level.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If

                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    'Total Print
                    With .TotalPrint
                        ' The total print limit value is copied as-is, while its on/off switch
                        ' goes through ChengeBoolean like the other flags.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'B&W Print
                    With .BwPrint
                        ' The black-and-white limits and print permission are converted here,
                        ' separately from the ColorPrint/BwPrint IsPrint reads above, which come
                        ' from the V30 source and not from these V50 fields.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Color Print
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'Color Send
                    With .ColorSend
                        ' Only the send permission carries over for color send; the V50 ColorSend
                        ' object gets no limit fields from this conversion.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' The same object that was filled in place is returned, so the return value and the
            ' ByRef dest refer to one instance.
            Return dest
        End Function

        ''' <summary>
        ''' Convert List
        ''' </summary>
        ''' <param name="source">V30 Active Directory</param>
        ''' <param name="dest">V50</param>
        ''' <returns>List of V50</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' As in ConvertItem, a Nothing dest is replaced with a new object that goes back
            ' through the ByRef parameter. ConvertItem passes Nothing, so it always receives a
            ' fresh entry.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index and Entry are copied unchanged. The server-info overload further down
                ' instead turns Entry into a Boolean through ChengeBoolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert Server Info List
        ''' </summary>
        ''' <param name="source">V30 Server</param>
        ''' <returns>V50 Server Info List</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A new entry is created on every call; this overload has no dest parameter to reuse.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Only the three known server types fill the entry; any other ServerType returns
                ' an entry this method leaves untouched. Each matched type uses index "1" and sets
                ' IsEntryInfo to True, because ConvertItem places this entry first in the list.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' For Active Directory the server name and the domain detail both take the
                        ' V30 domain name.
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree name serves as the server name, and the context is
                        ' carried only in NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm the domain name is used both as the server name and in
                        ' NtlmInfo.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert List
        ''' </summary>
        ''' <param name="source">V30 Active Directory Domain Info</param>
        ''' <returns>V50 Server Info List</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one Active Directory server entry from a V30 domain entry; ConvertItem adds
            ' these after the primary server.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' The entry's Index comes from the V30 domain, so its number follows the source
                ' data rather than its position in the V50 list.
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' SetEditFlag receives the freshly constructed entry's own flag by reference.
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>
        ''' The flag is passed by reference. Appended is written back as Appended, and any other
        ''' value falls through the empty Case Else, so the flag leaves with the value it came in
        ''' with.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            '_diffにてlist追加した分をNewで、originalの物は一律「Edit」扱いとする
            Select Case enmEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else

            End Select
        End Sub


#End Region


    End Class
End Namespace
