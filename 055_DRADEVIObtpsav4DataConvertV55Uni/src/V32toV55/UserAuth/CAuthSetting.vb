' Converts v32 user-authentication settings to the v55 model. ConvertItem walks the nested
' sections of the setting: the edit flag goes through CCommon.GetEditFlag, text flags go through
' CCommon.ChengeBoolean, and the per-function limits are also summed up as "All", "BlackOnly" or
' "Off" strings. It then rebuilds two server lists. Domain entries are copied with the
' two-argument ConvertList, while the authentication server list gets slot 1 from the server
' setting, further Active Directory domains from the one-argument overloads, and empty padding
' slots up to 20 entries. SetEditFlag is applied to every server entry those overloads build.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common

Namespace V32toV55.UserAuth

    Public Class CAuthSetting
#Region "Method"

#Region "ConvertItem"
        ''' <summary>
        ''' AuthSetting情報を変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換先情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting

            ' dest is ByRef, so a caller variable holding Nothing receives the new object as well
            ' as the return value. The With blocks below write into CommonMode, AuthMode,
            ' ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and their children
            ' without creating them, so those members must already exist on dest.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting()
            End If

            With dest
                'EditFlag
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.GetEditFlag(source.EditFlag)
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The v32 side stores these switches as text. An empty or Nothing value
                    ' becomes False, and text that is neither a Boolean name nor a number throws.
                    .IsNoAuthPrintOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                'AuthMode
                With .AuthMode
                    ' Kept in a local so that the server-list step further down, deep inside other
                    ' With blocks, can test the authentication type.
                    Dim strAuthType As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'ServerSetting
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit
                            ' Each v32 text switch is converted on its own with ChengeBoolean; the
                            ' summary strings set a few lines below do not read these results.
                            .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Copied as is, without text conversion, unlike the switches above.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' The summary strings are derived from the source's own Is*
                            ' properties: True gives "All" and False gives "Off". This
                            ' server-level block never produces "BlackOnly", unlike the
                            ' public-user block further down.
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
                        End With 'FunctionLimit
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced, not merged. It is copied entry by entry in
                        ' source order through the two-argument ConvertList with Nothing, so each
                        ' entry is a new object. The source list must not be Nothing, because its
                        ' Count is read directly.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next i
                        ' Holds the number of the next free server slot. It stays 1 unless a
                        ' server entry is added below, and the padding loop starts from it.
                        Dim intListCount As Integer = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' Only an authentication type of "Server" fills real server entries. Any
                        ' other type, or a server type not listed in the Select, leaves the list
                        ' to be padded with 20 empty slots numbered "1" to "20".
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' DefaultServer takes the default domain name, while the
                                    ' slot-1 entry built by ConvertList takes
                                    ' ActiveDirectoryDomain from the same server setting.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intListCount = 2
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domains are added after slot 1, which caps
                                        ' the list at 20 real entries. For example, 3 domains
                                        ' leave intListCount at 5, and padding then adds slots 5
                                        ' to 20. With 25 domains, only the first 19 are added,
                                        ' intListCount ends at 21, and no padding is added. Added
                                        ' domains keep the Index from their source entry, not
                                        ' their position.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            intListCount = intListCount + 1
                                        End If
                                    Next i
                                Case "Nds"
                                    ' "1" matches the Index that ConvertList gives the single Nds
                                    ' entry in slot 1; no further entries are added, so padding
                                    ' starts at 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intListCount = 2
                                Case "Ntlm"
                                    ' Same as Nds: one slot-1 entry built from the Ntlm domain,
                                    ' and DefaultServer points at it.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intListCount = 2
                            End Select
                        End If
                        Dim AuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' Pads with empty server entries whose Index is the slot number as text,
                        ' so the list always ends with 20 entries. For example, after an Nds or
                        ' Ntlm entry intListCount is 2, and this loop adds Index "2" to "20",
                        ' which is 19 entries.
                        If intListCount <= 20 Then
                            For i As Integer = intListCount To 20
                                AuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                AuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(AuthenticationServerInfo)
                            Next i
                        End If
                    End With
                End With
                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                'PublicUserSetting
                With .PublicUserSetting
                    ' Public user identity fields, the password included, are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' EnablePrint2 reads the source's Is* flags, not the switches converted
                        ' above. With printing enabled, colour printing gives "All", and otherwise
                        ' black-and-white printing gives "BlackOnly". If neither IsPrint is True,
                        ' nothing is assigned and EnablePrint2 keeps what dest already held.
                        ' Disabled printing gives "Off". The same rule drives print-send and copy
                        ' below.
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
                        ' Scan and fax depend only on the source's ColorSend.IsSend, so when
                        ' enabled they always get a value: "All" with colour sending, and
                        ' "BlackOnly" otherwise.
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
                    End With 'FunctionLimit
                    'TotalPrint
                    With .TotalPrint
                        ' From here on, the source's text switches are converted into the v55
                        ' sections. The summary strings above read the source directly, so this
                        ' order does not affect them.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With 'TotalPrint
                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With 'BwPrint
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With 'ColorPrint
                    'ColorSend
                    With .ColorSend
                        .IsSend = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With 'ColorSend
                End With 'PublicUserSetting
            End With

            ' The returned object is the same instance as dest after any allocation above.
            Return dest

        End Function
#End Region

#Region "ConvertList"
        ''' <summary>
        ''' ActiveDirectoryDomainList情報を変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換先情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Copies one Active Directory domain entry field by field, allocating the target only
            ' when dest is Nothing. Index, Entry and the domain name are taken as they are, with
            ' no text conversion.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function
        ''' <summary>
        ''' ActiveDirectoryDomainList情報を変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the slot-1 server entry from the whole server setting. Each listed server
            ' type sets Index "1", sets IsEntryInfo to True and takes its server name from that
            ' type's own field. Any other ServerType returns a fresh entry with none of these set.
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written into without being
                        ' created here, so a new CAuthenticationServerInfo must already hold them.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a member passed ByRef. If it is a property, Visual Basic
                        ' copies the value in and writes the result back through the setter after
                        ' the call.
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
        ''' ActiveDirectoryDomainList情報を変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds an extra Active Directory server entry from one domain entry. Unlike slot 1,
            ' Index comes from the source entry and IsEntryInfo from its Entry text, where an
            ' empty or Nothing Entry gives False.
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With dest
                .Index = source.Index
                .IsEntryInfo = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV55.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest

        End Function
#End Region

#Region "SetEditFlag"
        ''' <summary>
        '''   Change EditFlag from Replace to Update
        ''' </summary>
        ''' <param name="enmEditFlag"> Edit Flag (must be a reference)</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag)
            ' Only the listed Case writes to enmEditFlag; any other value is left as it was passed
            ' in.
            Select Case enmEditFlag
                ' if EditFlag Is Replace
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Update new EditFlag to enmEditFlag
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
#End Region

#End Region

    End Class

End Namespace
