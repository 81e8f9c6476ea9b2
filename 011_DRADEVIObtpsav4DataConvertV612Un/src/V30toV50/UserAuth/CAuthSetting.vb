' Converts a V30 user-authentication setting into its V50 counterpart, copying each section field
' by field. ConvertItem drives the work and calls the ConvertList overloads for the nested items.
' One overload copies Active Directory domain entries into the V50 domain list. The other two
' build entries for the V50 authentication server list, one from the V30 server setting and one
' from each extra domain. That server list always ends up with twenty entries, with blank entries
' padding the tail, and each real server entry passes its EditFlag through SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.Common

Namespace V30toV50.UserAuth
    ''' <summary>
    ''' Holds only shared members and keeps no state of its own; each call works solely on the
    ''' source and dest objects passed in.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' From V30 to V50
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' intCount is reused as the loop counter by all three loops below, so each loop must
            ' set its own start value.
            Dim intCount As Integer = 0
            Dim strAuthType As String
            Dim intIndex As Integer
            Dim objAuthenticationServerInfo As CAuthenticationServerInfo

            ' dest is ByRef, so when the caller passes Nothing the new object created here is
            ' written back to the caller's variable as well as returned; otherwise the existing
            ' object is filled in place, and fields not assigned below keep their old values.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            ' The edit flag is mapped through CCommon.GetEditFlag, while most V30 on/off fields
            ' below go through CCommon.ChengeBoolean to fill the V50 Is* properties.
            With dest

                '------------------------------------------------------
                ' EditFlag
                '------------------------------------------------------
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '------------------------------------------------------
                ' CommonMode
                '------------------------------------------------------
                With .CommonMode
                    ' LimitAction is carried over without conversion.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                '------------------------------------------------------
                ' AuthMode
                '------------------------------------------------------
                With .AuthMode
                    ' The auth type is also kept in strAuthType so the server-list branch further
                    ' down can test it while the With blocks are focused on ServerSetting.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '----------------------------------------------------------
                    'ServerSetting
                    '----------------------------------------------------------
                    With .ServerSetting
                        With .FunctionLimit
                            ' Each server function limit is carried twice in V50: the Is* flags
                            ' come from the V30 fields through ChengeBoolean, and the matching *2
                            ' strings are set below from the V30 Is* flags; Box has no *2
                            ' counterpart.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' In the server setting the *2 values are only ever All or Off, for
                            ' example IsEnableCopy True gives EnableCopy2 = "All"; the BlackOnly
                            ' level appears only in the public user section.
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

                        ' Server identity fields for all three server types are copied as they
                        ' stand, whichever type is selected.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '----------------------------------------------------------
                        'ActiveDirectoryDomainInfoList
                        '----------------------------------------------------------
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The V50 domain list is rebuilt from scratch. Each element goes through
                        ' the two-argument ConvertList with Nothing, so every V50 entry is a new
                        ' object. An empty V30 list gives an empty V50 list, and unlike the server
                        ' list below this one is not capped.
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next
                        '----------------------------------------------------------
                        'AuthenticationServerInfoList
                        '----------------------------------------------------------
                        intIndex = 1
                        ' The server list is rebuilt as well. intIndex tracks the first slot
                        ' number the padding loop will fill, starting at 1.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList

                        ' Real server entries are added only for the Server auth type. Any other
                        ' auth type, or a server type not matched below, leaves intIndex at 1, so
                        ' the list becomes blank entries numbered 1 to 20.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the V30 default
                                    ' domain, and the primary entry built from the server setting
                                    ' takes slot 1.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2

                                    For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 extra domains are added, so with the primary
                                        ' entry the list never goes past 20; any further V30
                                        ' domains appear only in ActiveDirectoryDomainInfoList.
                                        ' Example: 3 domains add three entries and leave intIndex
                                        ' at 5.
                                        If intCount < 19 Then
                                            ' This is the one-argument overload, which keeps the
                                            ' V30 domain's own Index rather than using intIndex.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                            intIndex = intIndex + 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' Nds and Ntlm have a single server entry with index "1", and
                                    ' DefaultServer points at it.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex = 2

                                Case Else
                            End Select
                        End If

                        ' Pads with blank entries that carry only an Index, numbered intIndex to
                        ' 20. Example: Nds sets intIndex to 2, adding 19 blanks for 20 in all;
                        ' with 19 or more AD domains intIndex reaches 21 and nothing is added.
                        If intIndex <= 20 Then
                            For intCount = intIndex To 20
                                objAuthenticationServerInfo = New CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = intCount.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If

                    End With

                End With

                '------------------------------------------------------
                ' TrackMode
                '------------------------------------------------------
                With .TrackMode
                    ' The track type is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With

                '------------------------------------------------------
                ' PublicUserSetting
                '------------------------------------------------------
                With .PublicUserSetting
                    ' Public user identity, password and tracking fields are copied unchanged;
                    ' only the limits below are converted.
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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Unlike the server section, the public user *2 values have three levels
                        ' decided by the V30 colour settings. Colour printing allowed gives All,
                        ' otherwise black-and-white printing gives BlackOnly, and a disabled
                        ' function gives Off. If the function is on but neither print flag is set,
                        ' EnablePrint2 is not assigned and keeps the value dest already had.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print send follows the same three-way rule as print, including leaving
                        ' the value untouched when neither print flag is set.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send depend on the colour send flag instead and have no
                        ' untouched case: colour sending on gives All, and anything else gives
                        ' BlackOnly.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the print flags, so the same three-way rule as print applies.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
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

                    ' Page limits are copied as they are; only the on/off fields go through
                    ' ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With
            ' Returns the same object that dest now references.
            Return dest

        End Function

        ''' <summary>
        ''' From V30 to V50
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same ByRef pattern as ConvertItem; because ConvertItem always passes Nothing, each
            ' call it makes yields a fresh domain object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' From V30 to V50
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the primary server entry from the V30 server setting. The case picks which
            ' V30 field becomes ServerName and which sub-info object is filled. An unmatched
            ' server type returns an entry with none of these set.
            Dim objAuthenticationServerInfo As New CAuthenticationServerInfo
            With objAuthenticationServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Slot 1 is reserved for this primary entry, which matches DefaultServer
                        ' "1" for Nds and Ntlm.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' SetEditFlag takes the property ByRef, so Visual Basic copies the value
                        ' in and writes the result back to .EditFlag after the call.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the tree name serves as the server name, while both tree and
                        ' context go into NdsInfo.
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
                    Case Else
                End Select
            End With
            Return objAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' From V30 to V50
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds a server entry for one extra Active Directory domain. Unlike the primary
            ' entry, its Index and entry state come from the V30 domain item, and its server type
            ' is always ActiveDirectory.
            Dim objAuthenticationServerInfo As New CAuthenticationServerInfo
            With objAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)

                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)

            End With
            Return objAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Set EditFlag
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            ' Only Appended is changed, to Modified; every other flag is left as it is. For
            ' example, a new entry whose flag starts as Appended leaves with Modified.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else
            End Select

        End Sub

    End Class

End Namespace
