' Converts a 4.0 user-authentication setting into the 5.1 model. ConvertItem fills a new or
' passed-in destination section by section. It turns 4.0 text flags into Booleans with
' CCommon.ChengeBoolean and derives the 5.1 "All", "BlackOnly" and "Off" function-limit texts. For
' server authentication it takes the primary server from the CServerSetting overload of
' ConvertList and extra Active Directory domains from the one-argument domain overload. It then
' pads the server list with placeholders so it always holds 20 entries.
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V40tov51.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V40tov51.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' Fills dest in place and also returns it. The nested objects of dest (CommonMode,
        ''' AuthMode, ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and its parts) are
        ''' used without being created here, so the 5.1 object must construct them itself. Likewise,
        ''' every source section and the source domain list must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting) As DataObjectV51.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.CAuthSetting
            End If
            Dim intCnt As Integer = 0

            With dest

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The auth type is kept in a local so it can still be tested at the
                    ' server-list step, where the With context is ServerSetting and no longer
                    ' AuthMode.
                    Dim strAuthType As String
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit
                            ' Empty text flags become False; see CCommon.ChengeBoolean for the
                            ' accepted values.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' These two values are copied as they stand, without going through
                            ' ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The 5.1 text fields below come from the source's Is-prefixed
                            ' properties, not from the text flags converted above. In server mode
                            ' a True gives "All" and anything else gives "Off". "BlackOnly" is
                            ' never produced here, unlike in the public-user block.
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A fresh list replaces any domain list already held by a passed-in dest,
                        ' so entries are never appended twice.
                        .ActiveDirectoryDomainInfoList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        Dim intActiveDirectoryDomainCnt As Integer



                        ' For 0 To Count - 1 runs no times for an empty list. Each domain is
                        ' copied into a new object because Nothing is passed as the destination.
                        For intActiveDirectoryDomainCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intActiveDirectoryDomainCnt), Nothing))
                        Next

                        Dim intCount As Integer
                        Dim objAuthenticationServerInfo As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' intCount is the next positional index still to fill; 1 means no primary
                        ' server has been added yet.
                        intCount = 1

                        ' This list is also rebuilt from scratch, and after the padding below it
                        ' always holds exactly 20 entries.
                        .AuthenticationServerInfoList = New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the "Server" auth type adds real servers. For any other type, or a
                        ' server type not matched below, the list ends up with 20 placeholders
                        ' indexed "1" to "20".
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain from the source. For Nds and Ntlm it is "1", the
                                    ' index of the single primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' The primary entry always has Index "1", so positional
                                    ' filling continues at 2.
                                    intCount = 2

                                    Dim n As Integer
                                    For n = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                                        ' Extra domains are capped at 19, so together with the
                                        ' primary there are at most 20. With 25 domains the first
                                        ' 19 are added and intCount reaches 21, so no padding
                                        ' follows. With 3 domains intCount ends at 5. These extra
                                        ' entries take their Index from the source, not from
                                        ' intCount.
                                        If n < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(n)))
                                            intCount = intCount + 1
                                        End If

                                    Next

                                Case "Nds"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2

                            End Select
                        End If

                        ' Pads the remaining positions. For example, Nds leaves intCount at 2, so
                        ' 19 placeholders "2" to "20" are added for 20 in all. With 3 domains,
                        ' placeholders "5" to "20" follow the 4 real entries.
                        If intCount <= 20 Then

                            Dim n As Integer
                            For n = intCount To 20
                                objAuthenticationServerInfo = New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A placeholder carries only its Index; every other field keeps
                                ' the default of a new server-info object.
                                objAuthenticationServerInfo.Index = n.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)

                            Next

                        End If
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With


                ' Public-user fields, including the password, are copied unchanged.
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
                    .IconID = source.PublicUserSetting.IconID

                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        ' Public-user limits read the source's colour settings. A True print limit
                        ' gives "All" when colour printing is on, otherwise "BlackOnly" when
                        ' black-and-white printing is on. When both are off, EnablePrint2 is not
                        ' assigned and keeps whatever the destination held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then

                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                                .EnablePrint2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"

                        End If

                        ' Print send and copy follow the same print colour settings as printing,
                        ' not the send setting.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then

                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then

                                .EnablePrintSend2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then

                                .EnablePrintSend2 = "BlackOnly"
                            End If

                        Else
                            .EnablePrintSend2 = "Off"

                        End If

                        ' Scan and fax send look only at ColorSend. A True limit gives "All" when
                        ' colour sending is on and "BlackOnly" otherwise, with no black-and-white
                        ' check.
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

                    ' Limit values are copied as they stand; only the on/off flags go through
                    ' ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' The 5.1 IsPrint comes from the source's Print text, while the derivation
                        ' above read the source's IsPrint property.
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

            Return dest

        End Function


        ''' <summary>
        ''' Copies the index, entry flag and domain name of one Active Directory domain. A new
        ''' object is created when dest is Nothing, and because dest is ByRef the caller's variable
        ''' receives it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary server entry, always at Index "1" and marked as entry info. The
        ''' server is named by the Active Directory domain, the Nds tree or the Ntlm domain. A
        ''' ServerType other than those three returns a new object with nothing set, though
        ''' ConvertItem only calls this for the three matched types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With objAuthenticationServerInfo

                Select Case source.ServerType

                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are used without being
                        ' created, so the new server-info object must supply them.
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

            Return objAuthenticationServerInfo
        End Function


        ''' <summary>
        ''' Converts one extra Active Directory domain into a server entry. Index and domain name
        ''' are copied from the source, so the entry keeps its 4.0 numbering. Entry goes through
        ''' ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objAuthenticationServerInfo As New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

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
        ''' When a property such as .EditFlag is passed ByRef, VB copies its value in and writes it
        ''' back after the call. The only case handled assigns Registered when the flag already
        ''' holds Registered.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered

                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered


            End Select


        End Sub
    End Class

End Namespace
