' Converts the V32 user-authentication setting into its V61 form. ConvertItem walks the common,
' auth, server, track and public-user sections, turning V32 text flags into Booleans through
' CCommon. It also derives the V61 per-function limit strings from the source's Boolean values. It
' calls the ConvertList overloads to rebuild the Active Directory domain list and to fill the
' authentication server list, which always ends up with 20 entries. SetEditFlag runs on each entry
' built by the two server-info overloads and changes Modified to Appended.
Namespace V32toV61.UserAuth
    ''' <summary>
    ''' Class for changing 3.2MeapData to 6.1UnityData
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' Data changer from MeapData(V32) CAuthenticationSetting to UnityData(V61) CAuthenticationSetting
        ''' </summary>
        ''' <param name="source">MeapData(V32) CAuthenticationSetting</param>
        ''' <returns>UnityData(V61) CAuthenticationSetting</returns>
        ''' <remarks></remarks>
        Public Shared Overloads Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CAuthSetting) _
        As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CAuthSetting
            ' i is reused as the counter for the domain copy, the domain-to-server loop and the
            ' padding loop, in that order.
            Dim i As Integer
            Dim strAuthType As String = Nothing
            ' intServerSeq is the next free server slot number; the padding loop at the end fills
            ' from it up to slot 20.
            Dim intServerSeq As Integer
            Dim objServerInfo As v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' dest is ByRef. When the caller passes Nothing, the new object is also written back
            ' to the caller's variable. An existing object is filled in place and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CAuthSetting
            End If
            With dest
                .EditFlag = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V32 flags here are text, so each passes through ChengeBoolean, and a
                    ' blank flag becomes False instead of reaching CBool.
                    .IsNoAuthPrintOn = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' The source auth type is kept in strAuthType for the later "Server" check,
                    ' which decides whether any real server entries are added to the server list.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' IsEnableScanToUsb is copied directly without ChengeBoolean, unlike
                            ' the flags above it.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The server-side limit strings take only "All" or "Off", chosen from
                            ' the source's Is* values. Unlike the public user section below, there
                            ' is no "BlackOnly" case here.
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
                        ' The domain list is replaced by a new one, dropping anything dest already
                        ' held. It is filled with every source domain in source order through the
                        ' ConvertList overload that copies Index, Entry and domain name.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(V32toV61.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' Slot 1 is kept for the main server entry; this start value tells the
                        ' padding loop where to begin when no real entry is added.
                        intServerSeq = 1
                        .AuthenticationServerInfoList = New v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Real server entries are added only for the "Server" auth type and only
                        ' for the three server types below. Any other case leaves intServerSeq at
                        ' 1, so the list becomes 20 blank entries indexed "1" to "20", and
                        ' DefaultServer is not assigned.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, while Nds and Ntlm below use slot "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    'Partie server
                                    .AuthenticationServerInfoList.Add(v4.DataConvertV61.UnityToUnity.V32toV61.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intServerSeq = 2

                                    'Partie active directory
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domains are added after slot 1. Example: 3
                                        ' domains fill slots 1 to 4, intServerSeq ends at 5, and
                                        ' 16 blanks follow. With 25 domains, adding stops after
                                        ' the 19th, intServerSeq reaches 21, and no blanks follow.
                                        If i < 19 Then
                                            ' Each domain entry keeps its source Index rather than
                                            ' its slot number, while the padded blanks below are
                                            ' numbered by slot.
                                            .AuthenticationServerInfoList.Add(v4.DataConvertV61.UnityToUnity.V32toV61.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intServerSeq += 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' Nds and Ntlm have a single server, so the default points at
                                    ' slot "1" and padding starts at 2, adding 19 blank entries.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(v4.DataConvertV61.UnityToUnity.V32toV61.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intServerSeq = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(v4.DataConvertV61.UnityToUnity.V32toV61.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intServerSeq = 2
                            End Select

                        End If

                        ' Pads from intServerSeq to 20 with blank entries whose Index is the slot
                        ' number, so every path ends with 20 entries; at 21 nothing is added. The
                        ' blanks do not pass through SetEditFlag.
                        If intServerSeq <= 20 Then
                            For i = intServerSeq To 20
                                objServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objServerInfo)
                            Next
                        End If
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public user fields here are copied as they stand, with no conversion.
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

                    With .FunctionLimit
                        .IsEnablePrint = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' The limit strings read the source's ColorPrint and BwPrint Is* values,
                        ' not the dest values converted further down, so the order of these blocks
                        ' does not matter. Color allowed gives "All" and black-and-white only
                        ' gives "BlackOnly". If neither is allowed, EnablePrint2 is not assigned
                        ' and keeps whatever dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print send follows the same rule as print: color gives "All", else
                        ' black-and-white gives "BlackOnly", else the field is left as it was.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan depends only on ColorSend. Without color send it falls to
                        ' "BlackOnly", with no black-and-white check and no case where the field
                        ' is left unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print flags rather than a setting of its own, with the
                        ' same unassigned case when neither print kind is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send, like scan, uses only ColorSend, so an enabled fax send is
                        ' always "All" or "BlackOnly".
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
                    ' Numeric limits are copied as they stand; only the on/off flags go through
                    ' ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' The object held in the ByRef dest is the one returned, so callers may use either.
            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain entry field for field, keeping Entry as text. When dest is Nothing, a
        ''' new entry is made and also written back through ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the slot 1 server entry from the main server setting. Each known type sets Index
        ''' "1", IsEntryInfo True, and a server name taken from that type's own field: the domain,
        ''' the tree or the NTLM domain. Any other type returns a new entry with none of these set
        ''' and no SetEditFlag call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
        As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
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
        ''' Turns one Active Directory domain into a server entry. Unlike the slot 1 entry, Index is
        ''' copied from the domain and IsEntryInfo comes from the domain's Entry text, so a blank
        ''' Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = v4.DataConvertV61.UnityToUnity.V32toV61.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Only Modified changes, to Appended; every other flag stays. It runs on entries that were
        ''' just created, so its effect depends on the EditFlag those new objects start with.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class
End Namespace
