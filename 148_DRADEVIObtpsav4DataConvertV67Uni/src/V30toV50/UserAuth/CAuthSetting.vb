' Converts a version 3.0 user authentication setting object into its version 5.0 counterpart, one
' field at a time. ConvertItem walks the source's common mode, authentication mode, tracking mode
' and public user sections. It copies plain values, turns flags into booleans through
' CCommon.ChengeBoolean, and derives the new "...2" function limit strings from the old booleans.
' The ConvertList overloads build the domain list items and the authentication server list, which
' ConvertItem always fills to exactly 20 entries. Every server entry those overloads create passes
' its EditFlag through SetEditFlag. The caller may pass an existing destination or Nothing; in the
' second case a new object comes back through both the ByRef parameter and the return value.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V30toV50.UserAuth

''' -------------------------------------------------------
''' <summary>
''' CAuthSetting
''' </summary>
''' <remarks>
''' </remarks>
''' <history>
''' </history>
''' -------------------------------------------------------
Public Class CAuthSetting

#Region "Method"
    ''' -------------------------------------------------------
    ''' <summary>
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
        ' Loop counter shared by the domain copy loop, the Active Directory server loop and the
        ' padding loop; each For resets it, so no value carries over between them.
        Dim a As Integer

        ' When the caller passes Nothing, a new object is created, and because dest is ByRef the
        ' caller's variable now points at it too. Otherwise the existing object is filled in
        ' place, and any member not assigned below keeps its old value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
        End If
        With dest
            ' The top-level edit flag is mapped by CCommon.GetEditFlag, whereas the server entries
            ' built by ConvertList go through SetEditFlag instead.
            .EditFlag = V30toV50.Common.CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' Each old on/off value becomes a new Is... boolean through CCommon.ChengeBoolean;
                ' the same pattern repeats for every such flag below.
                .IsNoAuthPrintOn = V30toV50.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = V30toV50.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            With .AuthMode
                ' Kept in a local so the server list step further down can test it from inside the
                ' nested With blocks; it holds the same value as .AuthType.
                Dim authType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                'Server
                With .ServerSetting
                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = V30toV50.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' The new ...2 strings are taken from the source's IsEnable... booleans,
                        ' not from the values converted just above: True gives "All" and anything
                        ' else gives "Off". The server section has no "BlackOnly" level.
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
                    'Expends
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces whatever dest held, so converting repeatedly into the
                    ' same dest does not pile up items. Each source domain is copied into a new
                    ' object because Nothing is passed as its destination.
                    .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For a = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(a), Nothing))
                    Next


                    ' Number of the first blank padding entry; each server entry added below moves
                    ' it one step further.
                    Dim index As Integer = 1

                    'Authentication Server List
                    .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Server entries are added only when the authentication type is "Server". For
                    ' any other type, or a server type not matched below, index stays 1 and the
                    ' list ends up as 20 blanks.
                    If authType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory, the default server is the default domain
                                ' value. Entry 1 is built from the main domain, and the domain
                                ' list items follow it.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                                For a = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains (a from 0 to 18) are added, so
                                    ' together with entry 1 the list never exceeds 20. For
                                    ' example, 3 domains leave index at 5, blanks 5 to 20 follow,
                                    ' and the list holds 20 entries. With 25 domains, index stops
                                    ' at 21 and no blanks are added. The added domain entries keep
                                    ' their own source Index rather than the loop count.
                                    If a < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(a)))
                                        index = index + 1
                                    End If
                                Next
                            Case "Nds"
                                ' Nds and Ntlm have a single server entry, so the default is "1",
                                ' matching the Index that ConvertList gives that entry.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index = 2
                        End Select
                    End If
                    ' Pads the list with blank entries numbered from index through 20. Examples:
                    ' with no server entries, 20 blanks numbered 1 to 20; for Nds or Ntlm, entry 1
                    ' plus blanks 2 to 20, which is 20 entries. When Active Directory leaves index
                    ' above 20, nothing is added.
                    If index <= 20 Then
                        For a = index To 20
                            ' A blank entry carries only its Index; every other member keeps
                            ' whatever a new object starts with.
                            Dim authData As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            authData.Index = a.ToString
                            .AuthenticationServerInfoList.Add(authData)
                        Next
                    End If

                End With
            End With

            ' TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                ' Public user identity and tracking values are copied unchanged, including the
                ' password and its overwrite setting.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                ' Function Limit
                With .FunctionLimit
                    .IsEnablePrint = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' Print, print-send and copy take their level from the colour and
                    ' black-and-white print permissions. If colour printing is allowed the level
                    ' is "All"; otherwise, if black-and-white printing is allowed, it is
                    ' "BlackOnly". If the function is enabled but neither is set, no branch
                    ' assigns, and the ...2 value keeps whatever dest already held. A disabled
                    ' function gives "Off".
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

                    ' Scan and fax send depend only on the colour send permission and always
                    ' assign a value: colour allowed gives "All", anything else gives "BlackOnly".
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

                With .TotalPrint
                    ' The count limit is copied as is, while its on/off switch is converted to a
                    ' boolean; the black-and-white and colour blocks below follow the same
                    ' pattern.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                With .BwPrint
                    .IsLimitOn = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = V30toV50.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With

            End With

        End With


        ' The returned object is the same one dest now refers to, so callers may use either.
        Return dest

    End Function

    ''' -------------------------------------------------------
    ''' <summary>
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Same ByRef behaviour as ConvertItem: passing Nothing yields a new object that the
        ' caller's variable also receives.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            ' Index and Entry are copied as they are, whereas the server entry overload below
            ' converts Entry to a boolean.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' -------------------------------------------------------
    ''' <summary>
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds entry 1 of the server list from the main server setting; a new object is created
        ' on every call.
        Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With ret
            ' Each recognised server type sets Index to "1" and marks the entry as present. It
            ' uses that type's main name as the server name: the domain, the tree or the NTLM
            ' domain. An unrecognised type returns the new object with nothing set, although
            ' ConvertItem calls this only for the three matched types.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' Whether EditFlag is a field or a property, passing it ByRef means the value
                    ' changed by SetEditFlag is written back into the entry.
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

        Return ret

    End Function

    ''' -------------------------------------------------------
    ''' <summary>
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Turns one Active Directory domain list item into a server list entry; ConvertItem uses
        ' it for the entries after entry 1.
        Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With ret
            .Index = source.Index
            ' Entry 1 is always marked as present, but here presence follows the source item's
            ' Entry flag.
            .IsEntryInfo = V30toV50.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return ret

    End Function

    ''' --------------------------------------------------------------------------------------'
    ''' <summary>
    ''' EditFlagの変換
    ''' </summary>
    ''' <param name="enmEditFlag">変換元</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------'
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
        ' Only Registered is changed, becoming Appended; every other value is left as it is.
        ' Because this runs on newly created entries, its effect depends on the EditFlag a new
        ' entry starts with.
        Select Case enmEditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select
    End Sub
#End Region


End Class
End Namespace
