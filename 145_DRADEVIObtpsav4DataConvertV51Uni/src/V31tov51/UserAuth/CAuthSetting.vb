' Converts a version 3.1 user-authentication setting object into its version 5.1 form. ConvertItem
' is the entry point. It fills a destination object section by section: common mode,
' authentication mode and server setting, track mode, and public user. It calls the ConvertList
' overloads for the nested pieces. Each version 3.1 Active Directory domain entry becomes both a
' version 5.1 domain entry and an authentication-server entry, and the server setting itself
' becomes the first server entry. The authentication-server list always ends with exactly twenty
' entries. Option Compare Binary makes every AuthType and ServerType string match below
' case-sensitive.
Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace V31tov51.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions and keeps no state, so calls are independent and need
    ''' no instance or call order.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' convert data of  CAuthSetting
        ''' </summary>
        ''' <param name="source">[in]Imported data object(Class Name: CAuthSetting Namespace: DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth)</param>
        ''' <param name="dest">[out]Converted  CAuthSetting object</param>
        ''' <returns>Convert result</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting) As DataObjectV51.Device.UserAuth.CAuthSetting
            ' One counter is reused by the domain loop, the server loop and the padding loop, so
            ' each loop sets its own start value. ConvertItem writes into dest when the caller
            ' passes one, so existing sub-objects and any field not assigned below keep their old
            ' values. The returned object is the same instance as the ByRef dest.
            Dim index As Integer = 0
            ' A Nothing dest is replaced with a new object, so the caller's variable refers to the
            ' converted result after the call.
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.CAuthSetting
            Dim AuthSetting As DataObjectV51.Device.UserAuth.CAuthSetting = dest
            With AuthSetting
                ' EditFlag is not copied directly; CCommon.GetEditFlag maps the version 3.1 flag
                ' to the version 5.1 value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


                .CommonMode.LimitAction = source.CommonMode.LimitAction
                ' Flags without the Is prefix on the source are passed through
                ' CCommon.ChengeBoolean before being stored in the Is-prefixed version 5.1
                ' properties; the same pattern repeats throughout this method.
                .CommonMode.IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .CommonMode.IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)


                .AuthMode.AuthType = source.AuthMode.AuthType
                .AuthMode.IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AuthMode.AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .AuthMode.IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .AuthMode.IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .AuthMode.ServerSetting
                    With .FunctionLimit
                        ' The six Is* flags are converted from the source's unprefixed fields,
                        ' while the five "2" strings below are derived from the source's separate
                        ' Is-prefixed fields.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' For the server function limit each "2" value is only ever "All" or
                        ' "Off"; there is no black-only level here, unlike the public user section
                        ' further down.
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
                    ' ServerType is copied as-is and is also the string the Select Case further
                    ' down switches on.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    '----------------------------------------------------------------------
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    ' Kept as its own field and also reused as DefaultServer when the server type
                    ' is ActiveDirectory.
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '----------------------------------------------------------------------
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

                    ' A fresh list replaces whatever dest held, so repeated conversions into the
                    ' same dest never accumulate domain entries.
                    Dim domainInfo As CActiveDirectoryDomainInfo
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Resetting the ByRef variable to Nothing makes ConvertList allocate a new
                        ' object on every pass. Without it the first object would be overwritten
                        ' and added again each time, so every list item would be the same
                        ' instance.
                        domainInfo = Nothing
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), domainInfo))
                    Next
                    '----------------------------------------------------------------------
                    Dim index2 As Integer = 1
                    ' index2 is the Index number of the next empty server slot to add. The list is
                    ' then filled up to slot 20: for example, Active Directory with 3 domains adds
                    ' the server entry plus 3 domain entries, leaving index2 at 5 and adding
                    ' placeholders 5 to 20.
                    .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                    ' Server entries are built only when AuthType is exactly "Server". Any other
                    ' type, or an unmatched ServerType, leaves index2 at 1, so the list gets
                    ' twenty empty placeholders numbered "1" to "20".
                    If source.AuthMode.AuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' Unlike Nds and Ntlm, which point at slot "1", the default server
                                ' here is the stored default domain string itself.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' Type + ActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index2 = 2
                                ' Domain entries follow the first server entry. Their Index values
                                ' come from the source entries, not from index2.
                                For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only source positions 0 to 18 are taken, so with the first
                                    ' entry the list holds at most 20 servers. With 25 domains, 19
                                    ' are added, index2 reaches 21, and the padding step adds
                                    ' nothing.
                                    If index < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                                        index2 += 1
                                    End If
                                Next
                            Case "Nds"
                                ' Nds and Ntlm give exactly one real server entry, whose Index is
                                ' "1", so DefaultServer points at that slot and padding starts at
                                ' 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index2 = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                index2 = 2
                        End Select
                    End If

                    ' Pads the list with blank entries that carry only their slot number, so the
                    ' result always has twenty items whatever branch ran above.
                    If index2 <= 20 Then
                        Dim value As CAuthenticationServerInfo
                        For index = index2 To 20
                            value = New CAuthenticationServerInfo
                            value.Index = index.ToString
                            .AuthenticationServerInfoList.Add(value)

                        Next
                    End If
                End With

                ' Track mode needs no conversion; the type value is copied unchanged.
                .TrackMode.TrackType = source.TrackMode.TrackType


                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The public user password fields are copied verbatim with no conversion.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'Function Limit
                    With .FunctionLimit
                        ' Same Is* conversion as the server function limit. The "2" strings below
                        ' also use the source's colour and black-and-white settings to choose
                        ' between "All" and "BlackOnly".
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Print: enabled with colour printing gives "All", enabled with only
                        ' black-and-white printing gives "BlackOnly", disabled gives "Off". If
                        ' print is enabled but neither flag is set, EnablePrint2 is not assigned
                        ' and keeps whatever dest already held; the print-send and copy blocks
                        ' follow the same rule.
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


                        ' Scan has no black-and-white check: an enabled scan without colour
                        ' sending always becomes "BlackOnly", so this field is always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy is ruled by the print flags, not by a separate copy colour setting,
                        ' and follows the same three-way rule as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax sending follows the scan rule and depends only on ColorSend.IsSend,
                        ' so it too is always assigned.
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

                    ' The limit sections are copied after the "2" strings, and those strings read
                    ' the source's Is-prefixed colour fields, so this order does not change their
                    ' result.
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

                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' Returns the same object written into the ByRef dest, so callers can use either the
            ' argument or the return value.
            Return dest
        End Function

        ''' <summary>
        ''' convert data of CActiveDirectoryDomainInfoList
        ''' </summary>
        ''' <param name="source">[in]Imported data object(Class Name: CActiveDirectoryDomainInfoList Namespace: DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter)</param>
        ''' <param name="dest">[out]Converted CActiveDirectoryDomainInfoList object</param>
        ''' <returns>Convert result</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Allocates only when dest is Nothing, which is why ConvertItem clears its variable
            ' before each call; a non-Nothing dest is overwritten in place.
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                ' Index and Entry are copied as-is here, unlike the server-info overload, which
                ' converts Entry with ChengeBoolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' UC_DATA_AUTHENTICATION_SERVER_INFO
        ''' </summary>
        ''' <param name="source">[in]Imported data object(Class Name: CServerSetting Namespace: DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Always creates a new object, so every call adds a distinct instance to the server
            ' list.
            Dim dest As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest

                ' Each known server type gives slot "1", marked as an entry, with ServerName taken
                ' from that type's own field. Any other ServerType returns the object with only
                ' its defaults set, though ConvertItem calls this only from the three matching
                ' cases.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Slot "1" is fixed here; ConvertItem depends on it by pointing
                        ' DefaultServer at "1" for Nds and Ntlm and by starting later slots at 2.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef as a property, so the value is copied in and
                        ' written back after SetEditFlag returns.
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


        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Turns one Active Directory domain entry into an authentication-server entry;
            ' ConvertItem adds up to nineteen of these after the first server entry.
            Dim dest As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                ' Whether the slot counts as an entry comes from the source's Entry value through
                ' ChengeBoolean, not a fixed True as for the first server slot.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Set EditFlag
        ''' EDITFLAG_DELETE -> EDITFLAG_NONE
        ''' </summary>
        ''' <param name="enmEditFlag">UC_DATA_ENUM_EDIT_FLAG</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag)
            ' Only the Modified value is matched, and it is assigned back unchanged; every other
            ' value falls through untouched.
            Select Case enmEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
    End Class

End Namespace
