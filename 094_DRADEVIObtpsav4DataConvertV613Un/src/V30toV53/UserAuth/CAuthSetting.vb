' Converts version 3.0 user-authentication settings into the version 5.3 object model. ConvertItem
' walks the source section by section: common mode, auth mode with its server settings, track mode
' and the public user. It uses CCommon to map edit flags and to turn string flags into Booleans.
' The ConvertList overloads build list entries: one copies Active Directory domain rows, and two
' build authentication-server entries, either from the primary server setting or from a domain
' row. SetEditFlag changes Registered to Appended on each new server entry. The server list always
' ends with 20 entries, padded with blank indexed entries where needed.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V30toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' IsMonochrome only changes how the public user's print, print-send and copy levels are
        ''' derived. source and every nested section it reads must be non-null, because they are
        ''' dereferenced without checks. dest is filled in place and returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, _
        ByVal IsMonochrome As Boolean) _
            As DataObjectV53.Device.UserAuth.CAuthSetting

            ' An existing dest keeps its sub-objects, which are overwritten field by field. The
            ' two server-setting lists, however, are replaced with new lists further down.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting

            Dim i As Integer

            With dest
                .EditFlag = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                Dim strParam As String

                With .AuthMode
                    ' The auth type is kept in strParam so the server-list branch below can test
                    ' for "Server" after the With scope has moved on.
                    strParam = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' ii2 is the 1-based index of the next free slot in the 20-slot authentication
                    ' server list.
                    Dim ii2 As Integer
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' Ver.613ÅÅPrinterî≈Çd2Ç™ó∂éûí«â¡Ç≥ÇÍÇÈÇÁÇ≈Ç´ÇΩÇÃÇ≈í«â¡ÅÅ
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' The string levels for server-side limits are only ever "All" or
                                ' "Off", with no BlackOnly level. They are read from the source's
                                ' IsEnable* properties, not from the string fields converted
                                ' above.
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
                        ' Every source domain row is copied into a fresh object, because
                        ' ConvertList receives Nothing as dest.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next

                        ' Starting at 1 means no server entry has been added yet, so padding fills
                        ' indexes 1 to 20 when no branch below adds one.
                        ii2 = 1

                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Server entries are built only for the "Server" auth type. For any other
                        ' type, and for a ServerType not listed below, the list is made only of
                        ' blank padding entries.
                        If strParam = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Active Directory takes the default domain name as
                                    ' DefaultServer, while Nds and Ntlm use "1", the index given
                                    ' to the primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry is built from the server setting itself
                                    ' and gets Index "1".
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ii2 = 2

                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' i < 19 caps the domain rows at 19, so with the primary
                                        ' entry there are at most 20. For example, 25 rows add
                                        ' rows 0 to 18, ii2 ends at 21, and padding is skipped.
                                        ' These entries keep the source row's Index, not ii2.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            ii2 = ii2 + 1
                                        End If
                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ii2 = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ii2 = 2

                            End Select

                        End If

                        ' Padding tops the list up to 20 entries. For example, Active Directory
                        ' with 3 domain rows leaves ii2 at 5, so entries indexed 5 to 20 are
                        ' added. Nds or Ntlm leaves ii2 at 2, so indexes 2 to 20 are added.
                        If ii2 <= 20 Then

                            Dim objASI As CAuthenticationServerInfo

                            For i = ii2 To 20

                                objASI = New CAuthenticationServerInfo

                                ' Padded entries set only Index; every other field keeps the value
                                ' it gets at construction.
                                objASI.Index = i.ToString

                                .AuthenticationServerInfoList.Add(objASI)
                            Next
                        End If

                    End With
                End With

                With .TrackMode

                    ' The track type is copied as it stands, with no mapping of its values.
                    .TrackType = source.TrackMode.TrackType

                End With

                With .PublicUserSetting
                    ' Identity, password and tracking fields of the public user are copied
                    ' unchanged.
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

                        .IsEnablePrint = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax send becomes "All" when colour sending is allowed, "BlackOnly" when
                        ' it is not, and "Off" when fax send is disabled. Scan below follows the
                        ' same rule. Both apply on monochrome devices as well.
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

                        ' On a colour device, print, print-send and copy each use the colour print
                        ' flag first and the black-and-white flag second. If a function is enabled
                        ' but neither flag is set, its level is not assigned and keeps dest's
                        ' current value.
                        If IsMonochrome = False Then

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

                            ' On a monochrome device only "All" or "Off" is written for copy,
                            ' print and print-send; the colour and black-and-white print flags are
                            ' not consulted.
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

                        ' Limit values are copied unchanged; only the on/off flags go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    With .BwPrint

                        .IsLimitOn = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    With .ColorPrint

                        .IsLimitOn = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    ' The fax and scan levels above read the source's ColorSend.IsSend, not this
                    ' destination field, so setting it last does not change them.
                    .ColorSend.IsSend = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one Active Directory domain row: index, entry flag and domain name. A new object
        ''' is created when dest is Nothing and is also passed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary authentication-server entry, always with Index "1", from the
        ''' type-specific fields of the server setting. An unlisted ServerType returns an entry with
        ''' no fields set. ConvertItem calls this only inside matching Cases.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim obj As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With obj

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' If the new entry's flag is Registered it becomes Appended; any other
                        ' value is left as it is.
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

            Return obj

        End Function

        ''' <summary>
        ''' Turns one Active Directory domain row into a server entry. The row's own Index is kept,
        ''' so entry indexes follow the source rows and not the position in the list. An empty Entry
        ''' string gives IsEntryInfo False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim obj As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With obj
                .Index = source.Index
                .IsEntryInfo = DataConvertV613.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory" 'EServerSettingÇÕPrimaryServerÇÃÇ›Ç»ÇÃÇ≈ëSï˚Ç≈Ç√ÇÈ
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With


            Return obj

        End Function

        ''' <summary>
        ''' When a property such as .EditFlag is passed ByRef, Visual Basic copies the value in and
        ''' writes it back after the call, so the change reaches the entry. Only Registered is
        ''' changed.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

    End Class

End Namespace
