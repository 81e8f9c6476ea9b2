' Converts a version 3.2 user-authentication setting object into its version 4.2 counterpart,
' field by field. ConvertItem walks the common mode, authentication mode, track mode and
' public-user sections, passing flag values through ChengeBoolean and copying the rest directly.
' For the server part it relies on three ConvertList overloads: one copies Active Directory domain
' entries into the new domain list, one builds the primary server entry from the server settings,
' and one turns each domain entry into a further server entry. Every server entry built here has
' its edit flag adjusted by SetEditFlag, and the server list is padded with blank entries so it
' always ends up holding exactly 20 items.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV42.Common.CCommon


Namespace V32toV42.UserAuth

    ''' <summary>
    ''' 認証設定のコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

#Region " オブジェクトの型変換 "
        ''' <summary>
        ''' 型変換
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>
        ''' <returns>変換したオブジェクト</returns>
        ''' <remarks>変換先のオブジェクトのHavePrivilegeのSetは行わないことに注意</remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As v4.DataObjectV42.Device.UserAuth.CAuthSetting) _
                            As v4.DataObjectV42.Device.UserAuth.CAuthSetting

            ' One counter serves the domain copy loop, the server-entry loop and the padding loop.
            ' Each For statement resets it, so reusing it across the loops carries no value over.
            Dim index As Integer = 0

            ' dest is ByRef, so when the caller passes Nothing the new object reaches the caller
            ' through that argument as well as through the return value. An existing object is
            ' filled in place, and any field this method never assigns, such as HavePrivilege,
            ' keeps its old value.
            If dest Is Nothing Then
                dest = New v4.DataObjectV42.Device.UserAuth.CAuthSetting
            End If
            With dest
                .EditFlag = GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                ' The source authentication type is kept in a local so the server-entry block
                ' further down, which is nested inside the ServerSetting With, can still test it.
                Dim type As String
                With .AuthMode
                    type = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            '2008.12.03
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            '2009.03.26
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            '2013.07.10
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces any existing one, so converting into the same dest
                        ' twice does not pile up domain entries. Every source entry is copied,
                        ' with no upper limit, unlike the server list built below.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing makes the ByRef overload allocate a new domain
                            ' object for each entry.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index), _
                                                                           Nothing))
                        Next
                        ' j is the next server index still to be filled. It starts at 1, so when
                        ' no primary server entry is added, padding numbers its blank entries from
                        ' 1.
                        Dim j As Integer = 1
                        Dim serverInfo As v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        .AuthenticationServerInfoList = New v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Server entries are built only when the authentication type equals
                        ' "Server" and the server type is one of the three names handled below.
                        ' Any other combination leaves j at 1, and the list then holds only blank
                        ' entries.
                        If type = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the domain name
                                    ' itself. Nds and Ntlm instead point at "1", which is the
                                    ' index the primary entry receives.
                                    .DefaultServer = _
                                        source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                                    ' Domain entries follow the primary one, at most 19 of them,
                                    ' so the list never grows past 20. j ends at 2 plus the number
                                    ' added. With 3 domains j is 5 and padding adds indexes 5 to
                                    ' 20. With 19 or more domains j is 21 and padding is skipped.
                                    For index = 0 To source.AuthMode.ServerSetting.
                                                        ActiveDirectoryDomainInfoList.
                                                        Count - 1
                                        If index < 19 Then
                                            ' These entries keep the source entry's own Index
                                            ' rather than j, so j only counts how many slots are
                                            ' taken.
                                            .AuthenticationServerInfoList.Add( _
                                                ConvertList(source.AuthMode.ServerSetting. _
                                                            ActiveDirectoryDomainInfoList(index)))
                                            j = j + 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add( _
                                        ConvertList(source.AuthMode.ServerSetting))
                                    j = 2
                            End Select
                        End If
                        ' Padding runs only while j is at most 20. For j = 2 it adds blank entries
                        ' numbered 2 to 20, and for j = 1 it adds 1 to 20.
                        If j <= 20 Then
                            For index = j To 20
                                serverInfo = New v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A blank entry gets only an Index, written as a string. Every
                                ' other field keeps whatever a new CAuthenticationServerInfo
                                ' starts with.
                                serverInfo.Index = index.ToString()
                                .AuthenticationServerInfoList.Add(serverInfo)
                            Next
                        End If
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' Public-user identity and tracking values, including the password, are copied
                    ' unchanged. Only the flag-style fields further down go through ChengeBoolean.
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
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        '2009.03.26
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        '2008.12.03
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        '2010.03.03
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' The ScanToUsb value is assigned directly, without ChengeBoolean, both
                        ' here and in the server function limits above.
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' The object returned is the same one now held in dest, so a caller may use either.
            Return dest
        End Function

        ''' <summary>
        ''' Copies one Active Directory domain entry into the new domain type. It reuses dest when
        ''' one is given and creates it when dest is Nothing. Index, Entry and the domain are copied
        ''' unchanged; Entry here skips the boolean conversion that the third overload applies.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                   As v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server entry, always at index "1" and marked as an entry. Its
        ''' ServerName is the domain, tree or NTLM domain for the selected type. An unrecognised
        ''' ServerType returns a new entry with none of these set, although ConvertItem only calls
        ''' this for the three handled types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
                                  As v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' If the new entry's edit flag is Appended it becomes Registered; any
                        ' other value stays as it is.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' Nds keeps both tree and context, and the tree also serves as the server
                        ' name.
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
        ''' Turns one Active Directory domain entry into a further server entry of type
        ''' ActiveDirectory. It keeps the same Index that the domain list copy received, so the two
        ''' lists carry matching indexes.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                    As v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo = New v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                ' Entry is converted with ChengeBoolean, like the other flags in this class.
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function
#End Region

        ''' <summary>
        ''' EEditFlagがAddの時Noneを設定する
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag)

            ' Only Appended is rewritten, to Registered, and every other flag passes through
            ' unchanged. The parameter is ByRef, so the change lands on the caller's edit flag
            ' rather than on a copy.
            Select Case enmEditFlag
                Case v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Sub

    End Class

End Namespace
