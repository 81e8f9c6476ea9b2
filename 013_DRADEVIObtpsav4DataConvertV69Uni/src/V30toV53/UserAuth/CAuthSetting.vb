' Converts v30 user authentication settings into their v53 form. ConvertItem walks each section in
' turn: common mode, authorization mode with its server setting, track mode and public user. It
' turns v30 string switches into Booleans through CCommon.ChengeBoolean and derives the v53
' function limits as "All", "BlackOnly" or "Off". Along the way it calls the ConvertList overloads
' to copy Active Directory domains and to build the authentication server list, which it fills up
' to twenty indexed entries.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Format.MasterFiles
Imports DRADEVIO.bt.psa.v3.SystemFrameworks
Imports DRADEVIO.bt.psa.v2.Format
Imports DRADEVIO.bt.psa.v2.Database.DataAccessDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine


Namespace V30toV53.UserAuth


    '''<remarks>
    ''' Creation Date: 2012/07/10
    ''' </remarks>
    Public Class CAuthSetting

#Region "Public Class"

        ''' <summary>
        ''' Fills dest, creating it when it is Nothing; because dest is ByRef, the caller's variable
        ''' then refers to the new object. source and every sub-object read below must be
        ''' non-Nothing, as none of them is checked. IsMonochrome only changes how the public user's
        ''' copy, print and print-send limits are derived.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' j is shared by the domain loop and the padding loop; padding starts from listCount,
            ' not from wherever j was left.
            Dim j As Integer
            Dim i As Integer = 0
            Dim sAuthType As String
            ' Next Index to give in the authentication server list. It starts at 1, becomes 2 once
            ' the primary server entry is added, and rises by one for each domain entry.
            Dim listCount As Integer
            Dim oServerInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim sServerType As String

            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            With dest

                ' dev
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' DeviceSetting
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' AuthorizationSetting
                With .AuthMode
                    ' The raw AuthType is kept in sAuthType because only "Server" leads to real
                    ' entries in the authentication server list further down.
                    sAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    ' ListOn, PublicUser and BoxAdmin arrive as strings: an empty or Nothing value
                    ' gives False, and "True", "False" or a number is parsed.
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        ' FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The server-side "2" limits have only two states: "All" when the
                            ' source's Is flag is set, otherwise "Off". Unlike the public user's
                            ' limits below, they never become "BlackOnly".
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

                        ' ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Domain, NDS and NTLM fields are all copied whatever the server type, so
                        ' values for server types not in use are carried over too.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Copies each domain into a new v53 entry with Index, Entry and domain
                        ' unchanged, and an empty source list leaves an empty list. This list has
                        ' no cap, unlike the server list built from the same domains.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' Change content from "Setting/Edit Authentication Server"
                        listCount = 1
                        ' The server list is replaced by a new one on each call, so any entries
                        ' dest held before do not carry over.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' ActiveDirectory
                        If sAuthType = "Server" Then
                            sServerType = source.AuthMode.ServerSetting.ServerType
                            If sServerType = "ActiveDirectory" Then
                                ' For Active Directory the default server is the default domain
                                ' name, while Nds and Ntlm below use "1", the index of their
                                ' single entry.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                listCount = 2
                                For j = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains become entries, so with the
                                    ' primary entry the list holds at most 20. For example, 25
                                    ' domains give 20 entries and listCount 21, which skips the
                                    ' padding. Each domain entry keeps the Index from its source,
                                    ' whereas padding is numbered from listCount.
                                    If j < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(j)))
                                        listCount = listCount + 1
                                    End If
                                Next
                            ElseIf sServerType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                listCount = 2
                            ElseIf sServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                listCount = 2
                            End If
                        Else
                        End If
                        ' Pads the list with empty entries whose Index runs from listCount up to
                        ' 20. For example, three domains give listCount 5, so placeholders "5" to
                        ' "20" are added and the list totals 20. When AuthType is not "Server",
                        ' placeholders "1" to "20" are added. Once listCount reaches 21, nothing
                        ' is padded.
                        If (listCount <= 20) Then
                            For j = listCount To 20
                                oServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Placeholders carry only an Index as text; all their other fields
                                ' keep the defaults of a new CAuthenticationServerInfo.
                                oServerInfo.Index = j.ToString()
                                .AuthenticationServerInfoList.Add(oServerInfo)
                            Next
                        End If
                    End With
                End With

                ' TrackAuthMode
                With .TrackMode
                    ' Only the track type is carried over from TrackMode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Account fields, the password included, are copied unchanged as they are
                    ' stored in the v30 object.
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
                        ' The Boolean limits always come from the string switches, separately from
                        ' the "2" values derived below from the source's Is flags.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax send and scan ignore IsMonochrome. When enabled they become "All" if
                        ' colour sending is allowed, else "BlackOnly"; when disabled they become
                        ' "Off". The test reads the source's ColorSend.IsSend, not the ColorSend
                        ' set on dest further down.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a colour device, each of print, print-send and copy gets "All" when
                        ' enabled with colour printing, "BlackOnly" when enabled with only
                        ' black-and-white printing, and "Off" when disabled. If a function is
                        ' enabled but neither source IsPrint flag is set, its field is not
                        ' assigned here and keeps whatever value dest already had.
                        If Not IsMonochrome Then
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

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                        Else
                            ' On a monochrome device, copy, print and print-send ignore the colour
                            ' flags and take only "All" or "Off".
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If

                    End With

                    With .TotalPrint
                        ' Limits are copied as they are; only the LimitOn switch goes through
                        ' ChengeBoolean, so an empty LimitOn becomes False.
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

                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain entry into dest, reusing dest when given and creating it when Nothing.
        ''' Entry stays a string here, while the server-list overload below turns it into a Boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server entry at Index "1" with IsEntryInfo True. ServerName comes
        ''' from the field that matches the server type: the Active Directory domain, the NDS tree
        ''' or the NTLM domain. A server type other than these three returns a new entry with
        ''' nothing assigned, but ConvertItem only calls this for those three.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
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
            Return dest

        End Function

        ''' <summary>
        ''' Turns one Active Directory domain into a server-list entry that keeps its source Index.
        ''' Entry goes through ChengeBoolean, so an empty Entry yields an entry with IsEntryInfo
        ''' False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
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

#End Region

#Region "Private Class"

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)
            Select Case enmEditFlag
                Case EEditFlag.Appended
                    enmEditFlag = EEditFlag.Appended
            End Select
        End Sub

#End Region

    End Class

End Namespace
