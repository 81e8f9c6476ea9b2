' Translates the V32 user-authentication setting into its V51 counterpart, one field at a time.
' ConvertItem walks the common mode, the authentication mode with its server settings, the track
' mode and the public-user settings. It uses CCommon to map edit flags and to turn string switches
' into Booleans. It also derives the V51 limit strings (All, BlackOnly, Off) from V32 Boolean and
' colour or black-and-white flags. The ConvertList overloads turn the V32 server setting or a
' single Active Directory domain into V51 entries, which ConvertItem places in a fixed 20-slot
' server list.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V32tov51.UserAuth
    '*******************************************************************
    '* @file    CAuthSetting
    '* @brief   CAuthSetting class.
    '* @date    $Date:: 2013-08-29 15:55:52 +0900#$ (Create Date)
    '* $LastChangedRevision: $ (Last Change Revision)
    '*******************************************************************

    Public Class CAuthSetting

        ''********************************************************************
        '' <Method>			ConvertItem
        '' <Summary>		Stores the CAuthSetting(V32)-CAuthSetting(V51) conversion data into the specified object from V32. 
        ''                  A new instance is created if there is no specified object.
        '' <Arguments>		[in]source : A Source instance
        ''                  [out]dest : A destination instance
        '' <Returns>     A destination instance is returned.
        '' <Exception>		
        '' <Creator>     V32 To V51
        '' <Create>		V32 To V51
        ''*******************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting _
                              , ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting) As DataObjectV51.Device.UserAuth.CAuthSetting
            ' One counter is reused by the domain-copy loop, the server-list loop and the padding
            ' loop. Each For statement sets it again before use.
            Dim i As Integer = 0
            ' The V32 authentication type is saved here and tested further down, when deciding
            ' whether any server entries are added.
            Dim strAuthType As String
            ' This is the next free slot number, counted from 1, in the 20-slot authentication
            ' server list. Every slot from this number up to 20 is later filled with a blank
            ' entry.
            Dim intListNumber As Integer
            Dim objServerInfo As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
            '
            If dest Is Nothing Then
                ' When the caller passes Nothing, as DataDataTov51 does, a new object is created.
                ' Because dest is ByRef, the new object also goes back through the argument.
                dest = New DataObjectV51.Device.UserAuth.CAuthSetting()
            Else
            End If

            ' The nested With blocks write into child objects of dest, such as CommonMode and
            ' AuthMode, and none of them is created here. Every source child object is read
            ' without a null check. Both sides therefore need these children to exist before the
            ' call.
            With dest
                ' EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V32 stores these switches as strings. ChengeBoolean turns an empty value
                    ' into False and converts any other value to a Boolean.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' AuthMode
                With .AuthMode
                    ' Saved before the With context changes to ServerSetting, and tested when the
                    ' server list is built.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    ' ServerSetting
                    With .ServerSetting
                        ' FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The scan-to-USB switch is already a Boolean in V32, so it is copied
                            ' without conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The server-side V51 limits only ever take All or Off; unlike the
                            ' public-user block, there is no black-only choice. They depend on the
                            ' V32 Boolean IsEnable properties, not on the string Enable fields
                            ' converted just above.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            '
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            '
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            '
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            '
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With

                        ' Server type and domain names are copied unchanged. ServerType also
                        ' selects which kind of primary entry is built further down.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' 
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each V32 domain entry becomes a new V51 entry, since Nothing as dest
                            ' forces creation, and keeps its source Index and order. The list is
                            ' replaced on every call, so nothing dest held before survives.
                            .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next
                        ' AuthenticationServerInfoList
                        intListNumber = 1
                        ' In every branch below, this list ends up with exactly 20 entries: one
                        ' primary entry plus domain slots, then padding up to slot 20.
                        .AuthenticationServerInfoList = New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Server entries are added only when the authentication type is "Server".
                        ' Any other type, or a server type not matched below, leaves intListNumber
                        ' at 1, so all 20 slots become blank entries numbered 1 to 20.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, the default server is the V32 default
                                    ' domain name itself. Nds and Ntlm use slot "1" instead.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' Slot 1 is the primary server, built from the whole V32
                                    ' server setting.
                                    .AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                    ' Slot 1 is now taken, so domain entries start at slot 2.
                                    intListNumber = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only 19 domains fit after the primary entry (i from 0 to
                                        ' 18); later domains get no server slot. For example, 3
                                        ' domains fill slots 1 to 4, and padding then fills 5 to
                                        ' 20. With 25 domains, intListNumber reaches 20 and only
                                        ' slot 20 is padded.
                                        If i < 19 Then
                                            ' The entry's Index comes from the V32 domain entry,
                                            ' not from intListNumber, so the numbering of these
                                            ' slots follows the source.
                                            .AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            intListNumber = intListNumber + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm each have a single server, so only slot 1 is
                                    ' used and the default server points at it.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intListNumber = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intListNumber = 2
                            End Select
                        End If

                        ' Padding brings the list up to exactly 20 entries. Each blank entry
                        ' carries only its slot number, as a string Index.
                        If intListNumber <= 20 Then
                            For i = intListNumber To 20
                                objServerInfo = New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                objServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objServerInfo)
                            Next
                        End If
                    End With
                End With
                ' TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' PublicUserSetting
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
                    ' FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' These colour and black-and-white flags come from the V32 source's
                            ' IsPrint properties, not from the V51 values set further down in this
                            ' method.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' PrintSend
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax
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
                    ' TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' The limit count is copied as it is, while its on/off switch is converted
                        ' from the V32 string.
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' BwPrint
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' This flag is filled from the V32 string Print field. The limit choices
                        ' above read the V32 Boolean IsPrint property, so the two source fields
                        ' are used independently.
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' ColorPrint
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' ColorSend
                    With .ColorSend
                        ' Only the send switch is converted for colour send. It comes from the V32
                        ' string Send field, not from the IsSend property read above.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            'Return the converted value
            Return dest
        End Function

        ''********************************************************************
        '' <Method>			ConvertList
        '' <Summary>		Stores the CActiveDirectoryDomainInfo(V32)-CActiveDirectoryDomainInfo(V51) conversion data into the specified object from V32. 
        ''                  A new instance is created if there is no specified object.
        '' <Arguments>		[in]source : A Source instance
        ''                  [out]dest : A destination instance
        '' <Returns>    A destination instance
        '' <Creator>     V32 To V51
        '' <Create>      V32 To V51
        ''*******************************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A dest passed in is reused and overwritten. Nothing produces a new object, which is
            ' returned both through dest and as the result.
            If (dest Is Nothing) Then
                dest = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            Else
            End If

            With dest
                ' Index and Entry are copied unchanged, so the V51 domain entry keeps the source's
                ' numbering and entry state.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''********************************************************************
        '' <Method>			ConvertList
        '' <Summary>		Stores the CServerSetting(V32)-CAuthenticationServerInfo(V51) conversion data into a new V51 object.
        '' <Arguments>		[in]source : A Source instance
        '' <Returns>    A destination instance
        '' <Creator>     V32 To V51
        '' <Create>      V32 To V51
        ''*******************************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
            As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' A new entry is built on every call. ConvertItem adds it to the server list as slot
            ' 1.
            Dim objDest As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objDest

                ' Only the three known server types fill in the entry. Any other ServerType
                ' returns the entry with its constructor defaults.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' The primary entry always takes slot "1", and IsEntryInfo is set to True
                        ' whatever the source says.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' The domain is written both to ServerName and to the Active Directory
                        ' details. The new entry must already hold an ActiveDirectoryInfo object
                        ' for this write to work.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' This runs after the fields are set. It only changes a Modified flag; any
                        ' other flag from the constructor stays as it is.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds, the tree name also serves as the server name, and the context
                        ' goes only into NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For Ntlm, the domain name serves both as the server name and as the Ntlm
                        ' detail.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return objDest
        End Function

        ''********************************************************************
        '' <Method>			ConvertList
        '' <Summary>		Stores the CActiveDirectoryDomainInfo(V32)-CAuthenticationServerInfo(V51) conversion data into a new V51 object.
        '' <Arguments>		[in]source : A Source instance
        '' <Returns>    A destination instance
        '' <Creator>     V32 To V51
        '' <Create>      V32 To V51
        ''*******************************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objDest As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objDest
                .Index = source.Index
                ' Unlike the primary entry, IsEntryInfo comes from the V32 Entry string, so an
                ' empty Entry gives False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return objDest
        End Function

        '********************************************************************
        '' <Method>			SetEditFlag
        '' <Summary>		
        '' <Arguments>		[in]enmEditFlag : A EditFlag 
        '' <Returns>    
        '' <Exception>		
        '' <Creator>     V32 To V51
        '' <Create>      V32 To V51
        ''*******************************************************************
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag)

            ' The flag is passed ByRef, so VB writes the new value back into the caller's EditFlag
            ' property after the call. Modified becomes Appended, and every other value is left
            ' unchanged.
            Select Case enmEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Else
            End Select
        End Sub

    End Class

End Namespace
