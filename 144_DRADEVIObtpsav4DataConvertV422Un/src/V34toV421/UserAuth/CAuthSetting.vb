' Converts a user-authentication setting from the V34 data objects into the V421 equivalent, field
' by field. ConvertItem walks the common mode, auth mode with its server settings, track mode and
' public-user settings, changing flag fields through CCommon.ChengeBoolean. The three ConvertList
' overloads turn individual server and domain records into V421 items. When the auth type is
' "Server", the server settings and Active Directory domains are merged into
' AuthenticationServerInfoList. That list is then padded with blank placeholder entries up to
' index 20.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV421.Common
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V34toV421.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and returns it. Because dest is ByRef,
        ''' the caller's variable also ends up pointing at the created object. Nested sub-objects
        ''' such as CommonMode and AuthMode are written into as they stand on dest, so they must
        ''' already exist there.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting
            Dim iCount As Integer = 0

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting

            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Kept in a local so the server branch below can test the auth type after the With
                ' block has moved on to ServerSetting.
                Dim authType As String
                With .AuthMode
                    authType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Unlike the neighbouring flags, these two are copied as they are,
                            ' without going through CCommon.ChengeBoolean.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced, not merged, so entries already on dest are
                        ' dropped. Each source entry is converted into a fresh object because
                        ' Nothing is passed as the destination.
                        .ActiveDirectoryDomainInfoList = New V421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount), Nothing))
                        Next

                        ' intLast is the next index the placeholder loop starts from. It stays 1
                        ' when no server entry is added, so for a non-"Server" auth type or an
                        ' unmatched server type the list gets 20 blank entries with indices 1 to
                        ' 20.
                        Dim intLast As Integer = 1
                        Dim srcServerType As String

                        .AuthenticationServerInfoList = New V421.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        If authType = "Server" Then
                            srcServerType = source.AuthMode.ServerSetting.ServerType

                            ' For Active Directory the server setting becomes entry 1, then up to
                            ' 19 domain entries follow. Example: 3 domains give intLast 5, so
                            ' placeholders 5 to 20 are added, 20 entries in all. With 25 domains
                            ' only the first 19 are added, intLast reaches 21, and no placeholders
                            ' are added. Domain entries keep their own source Index, not their
                            ' position in the list.
                            If srcServerType = "ActiveDirectory" Then
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                intLast = 2
                                For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The cap keeps the server entry plus domain entries at no
                                    ' more than 20, matching the padding limit below.
                                    If iCount < 19 Then
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
                                        intLast = intLast + 1
                                    End If
                                Next

                            ElseIf srcServerType = "Nds" Then
                                ' NDS and NTLM contribute a single entry with index "1", so
                                ' DefaultServer is that entry and placeholders run from 2 to 20.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                intLast = 2
                            ElseIf srcServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))

                                intLast = 2
                            End If
                        End If

                        ' Only false after 19 domain entries, when intLast is 21.
                        If intLast <= 20 Then
                            For iCount = intLast To 20
                                Dim item As New V421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Placeholders carry only an Index; every other field keeps the
                                ' default of a new CAuthenticationServerInfo.
                                item.Index = iCount.ToString
                                .AuthenticationServerInfoList.Add(item)
                            Next
                        End If
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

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
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With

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

            ' The same object that was assigned to the ByRef dest.
            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, Entry and ActiveDirectoryDomain unchanged into dest, creating dest when it
        ''' is Nothing. Entry is assigned directly here, whereas the single-argument overload below
        ''' converts it to a boolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a single V421 server entry from the V34 server setting, always with Index "1" and
        ''' IsEntryInfo True. The domain or tree copied into ServerName depends on the server type.
        ''' For any server type other than the three matched, the new object is returned without any
        ''' of these fields set and without SetEditFlag being applied.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As V421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim sReturn As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With sReturn
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        With sReturn
                            ' EditFlag is a property passed ByRef, so VB copies the value
                            ' SetEditFlag writes back into the property.
                            SetEditFlag(.EditFlag)
                        End With
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' NDS uses the tree as the server name and keeps both tree and context in
                        ' NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        With sReturn
                            SetEditFlag(.EditFlag)
                        End With
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        With sReturn
                            SetEditFlag(.EditFlag)
                        End With
                End Select
            End With

            Return sReturn
        End Function

        ''' <summary>
        ''' Turns one V34 Active Directory domain record into a V421 server entry. The source Index
        ''' is kept, and Entry is converted to IsEntryInfo through CCommon.ChengeBoolean. The server
        ''' type is fixed to "ActiveDirectory".
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim sReturn As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With sReturn
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                With sReturn
                    SetEditFlag(.EditFlag)
                End With
            End With

            Return sReturn
        End Function

        ''' <summary>
        ''' Rewrites a Deleted flag to Appended and leaves every other value unchanged. It is
        ''' applied to each newly built server entry.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As V421.Device.Common.CEnumDefine.EEditFlag)
            Dim source As V421.Device.Common.CEnumDefine.EEditFlag = enmEditFlag
            If source = V421.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                enmEditFlag = V421.Device.Common.CEnumDefine.EEditFlag.Appended
            End If
        End Sub

    End Class
End Namespace
