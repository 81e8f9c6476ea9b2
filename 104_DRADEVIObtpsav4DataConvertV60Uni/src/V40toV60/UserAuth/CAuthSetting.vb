' Converts V40 user-authentication settings to the V60 model. ConvertItem walks the setting tree
' section by section into a caller-supplied or new destination. It parses V40 text flags into
' Booleans through CCommon.ChengeBoolean and turns enabled flags plus color options into "All",
' "BlackOnly" or "Off" levels. For the Server auth type, the ConvertList overloads add the main
' server at index 1 and, for Active Directory, up to 19 more domains; index-only placeholders then
' pad the list up to index 20. Each call site's argument types pick its ConvertList overload.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports EEditFlagV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlagV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag

Namespace V40toV60.UserAuth
    Public Class CAuthSetting
#Region "Public Methods"
        ''' <summary>
        ''' AuthSetting convert
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting) As DataObjectV60.Device.UserAuth.CAuthSetting
            Dim strAuthType As String
            Dim i As Integer
            ' Position the next placeholder in AuthenticationServerInfoList will take; the server
            ' entries added below advance it, and the padding loop starts from it.
            Dim lngNextIndex As Integer = 0
            Dim objLastAuthenticatonServerInfo As DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo


            ' The With blocks below fill .CommonMode, .AuthMode and the other sub-objects without
            ' creating them, so these must already exist on dest; the matching sub-objects of
            ' source are also read without Nothing checks.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' The V40 edit flag is mapped by name through CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Common Mode Start.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V40 keeps these flags as text; ChengeBoolean gives False for empty text and
                    ' throws on text that is neither a Boolean nor a number.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' Common Mode End.

                ' Auth Mode Start.
                With .AuthMode
                    ' AuthType is kept in a local because inside the nested With .ServerSetting
                    ' block a leading dot refers to the server setting, and the Select Case there
                    ' still needs the auth type.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    ' ServerSetting Start.
                    With .ServerSetting
                        ' FunctionLimit Start.
                        With .FunctionLimit
                            ' These Is* flags come from the V40 text fields such as EnablePrint,
                            ' while the *2 levels below come from the separate V40 Boolean members
                            ' such as IsEnablePrint, so each is derived independently.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are copied without parsing, because under Option Strict
                            ' the V40 members already hold an assignable value.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' For server settings each level is only "All" or "Off"; "BlackOnly"
                            ' arises only in the public-user section below.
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
                        ' FunctionLimit End.

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryDomainInfoList Start.
                        .ActiveDirectoryDomainInfoList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every V40 domain is copied here with no limit on count, while the server
                        ' list below takes at most 19 of them.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' The two-argument call selects the overload that converts
                            ' ActiveDirectoryDomainInfo to ActiveDirectoryDomainInfo; passing
                            ' Nothing makes it create each V60 item.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next
                        ' 1 means no server entry yet, so if no branch below adds one, the
                        ' placeholders take indexes 1 through 20.
                        lngNextIndex = 1
                        ' ActiveDirectoryDomainInfoList End.
                        ' AuthenticationServerInfoList Start.
                        .AuthenticationServerInfoList = New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Server entries are added only when the auth type is "Server" and the
                        ' server type is one of the three below; any other combination leaves
                        ' DefaultServer untouched and fills the list with placeholders alone.
                        Select Case strAuthType
                            ' Server Start.
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    ' ActiveDirectory Start.
                                    Case "ActiveDirectory"
                                        ' For Active Directory the default server holds the
                                        ' default domain name, not an index.
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' Index=1
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        lngNextIndex = 2
                                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' i < 19 keeps at most 19 domains, which fills 20
                                            ' slots together with the index-1 entry. Example: 25
                                            ' domains add the first 19 and bring lngNextIndex to
                                            ' 21, so no placeholders follow.
                                            If i < 19 Then
                                                ' These entries keep the Index stored in the V40
                                                ' domain data, while the placeholders number
                                                ' themselves from lngNextIndex.
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                                lngNextIndex = lngNextIndex + 1
                                            End If
                                        Next 'i
                                        ' ActiveDirectory End.
                                        ' Nds Start.
                                    Case "Nds"
                                        ' Nds and Ntlm carry a single server, so the default
                                        ' points at index 1 and the list continues at 2.
                                        .DefaultServer = "1"
                                        ' Index=1
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        lngNextIndex = 2
                                        ' Nds End.
                                        ' Ntlm Start.
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        ' Index=1
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        lngNextIndex = 2
                                End Select
                                ' Ntlm End.
                                ' Server End.
                        End Select

                        ' Placeholders carry only an Index, from lngNextIndex through 20
                        ' inclusive. Example: Nds gives lngNextIndex 2, so Indexes 2 to 20 are
                        ' added, 19 entries and 20 in all. Three AD domains give 5, which adds 5
                        ' to 20. A value over 20 adds nothing.
                        If lngNextIndex <= 20 Then
                            For i = lngNextIndex To 20
                                ' Each placeholder is a new object with only Index set, as text.
                                objLastAuthenticatonServerInfo = New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objLastAuthenticatonServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objLastAuthenticatonServerInfo)
                            Next
                        End If
                        ' AuthenticationServerInfoList End.
                    End With
                    ' ServerSetting End.
                End With
                ' Auth Mode End

                ' Track Mode Start.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Track Mode End.

                ' Public User Settings Start
                With .PublicUserSetting
                    ' The public-user fields are copied as they are, including the password.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    ' FunctionLimit Start
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        ' These checks read the V40 source's ColorPrint and BwPrint, not the V60
                        ' ones filled further down, so the order of the blocks in this method does
                        ' not change the result.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Example: IsEnablePrint True, ColorPrint.IsPrint False and
                            ' BwPrint.IsPrint True give "BlackOnly". When the function is enabled
                            ' but neither color nor black-and-white printing is on, no branch runs
                            ' and EnablePrint2 keeps the value dest already had.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send and copy use the same print-based color choice as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan and fax send decide by ColorSend instead: with sending enabled,
                            ' anything short of color sending becomes "BlackOnly", so these two
                            ' levels are always assigned.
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
                    ' FunctionLimit End

                    ' TotalPrint Start
                    With .TotalPrint
                        ' Limits are copied as they are; only the on/off switches are parsed from
                        ' text.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' TotalPrint End

                    ' BwPrint Start
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' BwPrint End

                    ' ColorPrint Start
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' ColorPrint End

                    ' ColorSend Start
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    ' ColorSend End
                End With
                ' Public User Settings End
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfo convert
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Creates the V60 item when dest is Nothing; otherwise the caller's item is
            ' overwritten in place.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                ' Entry is copied as text here, whereas the AuthenticationServerInfo overload
                ' parses it into IsEntryInfo.
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' AuthenticationServerInfo 1 convert
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Assigning to ConvertList sets the return value. Only ActiveDirectory, Nds and Ntlm
            ' fill it, and any other type returns an object with none of these fields set.
            ' ConvertItem calls this overload only under those three types.
            ConvertList = New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With ConvertList
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        ' Every branch makes this the index-1 entry, marks it as entered, and
                        ' names it after the field that identifies the server for its type.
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
        End Function

        ''' <summary>
        ''' AuthenticationServerInfo 2 convert
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ConvertList = New DataObjectV60.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With ConvertList
                ' The index comes from the V40 domain data, not from the entry's position in the
                ' list.
                .Index = source.Index
                ' An empty or missing Entry gives False.
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
        End Function


#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Set EditFlag 
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlagV60)
            Select Case enmEditFlag
                Case EEditFlagV60.Appended
                    enmEditFlag = EEditFlagV60.Appended
            End Select
        End Sub
#End Region

    End Class
End Namespace
