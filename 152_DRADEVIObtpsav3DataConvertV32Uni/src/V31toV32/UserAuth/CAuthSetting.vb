' Converts a V31 user-authentication setting into the V32 model. ConvertItem copies the common,
' auth, track and public-user sections field by field, passing flag values through
' CCommon.ChengeBoolean and the edit flag through CCommon.GetEditFlag. The server section is the
' one place where the shape changes: V31 keeps one server type plus a list of extra Active
' Directory domains, while V32 gets a numbered authentication-server list of 20 entries, built
' with the ConvertList overloads. Server entries built from V31 data pass their EditFlag through
' SetEditFlag, and the blank padding entries do not. The class holds no state.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Common

Namespace V31toV32.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest from source and creates dest when it is Nothing; because dest is ByRef, the
    ''' caller's variable then points at the new object as well. Source and each of its sections are
    ''' read with no Nothing check. The nested V32 sections of dest are written into rather than
    ''' replaced, except the two server lists, which are rebuilt.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV32.Device.UserAuth.CAuthSetting) As DataObjectV32.Device.UserAuth.CAuthSetting


        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DataObjectV32.Device.UserAuth.CAuthSetting
        End If
        With dest
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode
                Dim AuthType As String = source.AuthMode.AuthType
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
                    End With
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A fresh list is assigned, so any domains already on a passed-in dest are
                    ' dropped. Each V31 domain goes through the two-argument ConvertList overload,
                    ' which makes a new V32 object because Nothing is passed.
                    .ActiveDirectoryDomainInfoList = New DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next


                    ' iCount is the number the next padding entry will get. It stays 1 when
                    ' AuthType is not "Server" or the server type is none of the three handled
                    ' below, so the list is then all padding and DefaultServer is left untouched.
                    Dim iCount As Integer = 1
                    .AuthenticationServerInfoList = New DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                    If AuthType = "Server" Then

                        Dim type As String = source.AuthMode.ServerSetting.ServerType
                        ' For Active Directory, entry 1 is the primary domain from the server
                        ' setting, and DefaultServer takes the V31 default domain value as it
                        ' stands.
                        If type = "ActiveDirectory" Then
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            iCount = 2
                            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' At most 19 domains are copied, so with the primary entry the
                                ' list never exceeds 20. With 25 domains, domains 0 to 18 are
                                ' added, iCount ends at 21, and the last six are dropped.
                                If (i < 19) Then
                                    ' These entries keep the V31 Index of each domain, whereas the
                                    ' padding entries below are numbered from iCount.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                    iCount += 1
                                End If
                            Next

                        ElseIf type = "Nds" Then
                            ' NDS and NTLM carry a single server. DefaultServer is set to "1", the
                            ' Index ConvertList gives that entry, and padding then fills 2 to 20.
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            iCount = 2
                        ElseIf type = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            iCount = 2
                        End If

                    End If
                    ' The list is padded with blank entries numbered from iCount through 20, so a
                    ' list with no entries gets 20 of them. With 3 domains iCount is 5, so entries
                    ' 5 to 20 are added, 20 in all. When iCount is already over 20, nothing is
                    ' added.
                    If (iCount <= 20) Then
                        For i = iCount To 20
                            Dim objV32 As New DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' A padding entry gets only its Index; its other fields and its
                            ' EditFlag stay as the V32 constructor leaves them, because
                            ' SetEditFlag is not applied here.
                            objV32.Index = i.ToString
                            .AuthenticationServerInfoList.Add(objV32)
                        Next
                    End If
                End With
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Credentials, track values and limit numbers are copied as they stand; only the
            ' on/off flags go through CCommon.ChengeBoolean.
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
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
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
        Return dest
    End Function

    ''' <summary>
    ''' Copies Index, Entry and the domain name into a V32 domain record, and creates the record
    ''' when none is passed. Unlike the single-argument domain overload, Entry is copied as it
    ''' stands and no edit flag is set.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV31ActiveDirectoryDomainInfo As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV32ActiveDirectoryDomainInfo As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        If objV32ActiveDirectoryDomainInfo Is Nothing Then
            objV32ActiveDirectoryDomainInfo = New DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With objV32ActiveDirectoryDomainInfo
            .Index = objV31ActiveDirectoryDomainInfo.Index
            .Entry = objV31ActiveDirectoryDomainInfo.Entry
            .ActiveDirectoryDomain = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
        End With
        Return objV32ActiveDirectoryDomainInfo
    End Function

    ''' <summary>
    ''' Builds entry 1 of the V32 server list from the V31 server setting. ServerName takes the
    ''' domain, the NDS tree or the NTLM domain according to ServerType, and only the matching
    ''' per-type info block is filled. For any other ServerType the object is returned as
    ''' constructed; ConvertItem calls this overload only from its three matching branches.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV31ServerSetting As DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo

        Dim objV32AuthenticationServerInfo As New DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objV32AuthenticationServerInfo
            Select Case objV31ServerSetting.ServerType
                Case "ActiveDirectory"

                    .Index = "1"
                    .IsEntryInfo = True

                    .ServerName = objV31ServerSetting.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"

                    .ActiveDirectoryInfo.ActiveDirectoryDomain = objV31ServerSetting.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True

                    .ServerType = "Nds"
                    .ServerName = objV31ServerSetting.NdsTree

                    .NdsInfo.NdsTree = objV31ServerSetting.NdsTree
                    .NdsInfo.NdsContext = objV31ServerSetting.NdsContext
                    SetEditFlag(.EditFlag)
                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True

                    .ServerType = "Ntlm"
                    .ServerName = objV31ServerSetting.NtlmDomain

                    .NtlmInfo.NtlmDomain = objV31ServerSetting.NtlmDomain
                    SetEditFlag(.EditFlag)
            End Select

        End With
        Return objV32AuthenticationServerInfo
    End Function
    ''' <summary>
    ''' Turns one extra V31 Active Directory domain into a server-list entry that keeps the V31
    ''' Index; its Entry value sets IsEntryInfo through CCommon.ChengeBoolean.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV31ActiveDirectoryDomainInfo As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo


        Dim objV32AuthenticationServerInfo As New DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With objV32AuthenticationServerInfo
            .Index = objV31ActiveDirectoryDomainInfo.Index
            .IsEntryInfo = CCommon.ChengeBoolean(objV31ActiveDirectoryDomainInfo.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = objV31ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return objV32AuthenticationServerInfo
    End Function
    ''' <summary>
    ''' Raises NotRegistered to Registered and leaves every other value alone. Callers pass the
    ''' EditFlag member; if that member is a property, Visual Basic copies the changed value back
    ''' after the call, so the update lands either way.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV32.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag

            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                ''SVGasで編集不可の項目には変更を禁止するため，None設定
                enmEditFlag = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Sub
End Class
End Namespace
