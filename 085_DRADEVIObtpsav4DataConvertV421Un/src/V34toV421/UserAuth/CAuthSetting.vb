' Converts a V34 user-authentication setting into its V421 counterpart, copying each section field
' by field and passing flag values through the CCommon helpers. ConvertItem drives the whole
' conversion. It calls the ConvertList overloads to turn each Active Directory domain entry into a
' V421 domain entry and an authentication-server entry, and to turn the server setting into one
' representative server entry. Server entries built by ConvertList go through SetEditFlag, which
' moves a Registered flag to Modified. The authentication server list is rebuilt from scratch on
' every call and ends with exactly 20 entries.
Imports DRADEVIO.bt.psa.v4

Namespace V34toV421.UserAuth

    ''' <summary>
    ''' Holds only shared conversion functions and keeps no state, so its methods can be called in
    ''' any order.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and returns that same object; because
        ''' dest is ByRef, the caller's variable also receives the new object. Fields not set here
        ''' keep whatever a passed-in dest already held, while both server lists are always
        ''' replaced. Source and each of its sections are dereferenced directly, so they must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting) As DataObjectV421.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CAuthSetting
            End If
            ' Shared loop counter for all three loops below; each For resets it, so no value
            ' carries between them.
            Dim i As Integer = 0
            With dest
                '  編集フラグ
                .EditFlag = UnityToUnity.V34toV421.Common.CCommon.GetEditFlag(source.EditFlag)

                '  共通モード設定
                With .CommonMode
                    ' LimitAction is copied unchanged, while the no-auth print and pull-scan
                    ' values are mapped through CCommon.ChengeBoolean into the Is-prefixed V421
                    ' properties.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '  認証モード設定
                With .AuthMode
                    ' The auth type is kept in a local so the server-list branch further down,
                    ' nested inside deeper With blocks, can test it.
                    Dim strAuthType As String
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '  サーバー設定
                    With .ServerSetting
                        '  機能制限
                        With .FunctionLimit
                            .IsEnablePrint = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two switches already carry Is names in V34 and are copied
                            ' unchanged, unlike the six above that go through ChengeBoolean.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With

                        ' Inside this With the leading dot means dest.AuthMode.ServerSetting, so
                        ' these lines copy the V34 server fields straight across.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces any existing one, so entries from a reused dest are
                        ' dropped; each source domain is copied in order, and passing Nothing
                        ' makes the ByRef overload create a fresh entry per item.
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                    ConvertList( _
                                        source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next i
                        '  認証サーバー情報リスト
                        Dim cntSetting As Integer = 1
                        ' Reused only as a variable; each padding iteration assigns a new object,
                        ' so the padded entries are distinct instances.
                        Dim objAuthServerInfo As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' 代表認証サーバーの設定
                        .AuthenticationServerInfoList = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Real server entries are built only for the Server auth type; for any
                        ' other type, or a server type not matched below, cntSetting stays 1 and
                        ' the padding loop fills indices 1 to 20.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, whereas Nds and Ntlm below point at "1", the
                                    ' index of the representative entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    cntSetting = 2
                                    ' Activedirectoryドメインリストの設定
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domains are taken, source positions 0 to 18,
                                        ' so together with the representative entry there are
                                        ' never more than 20; with 25 source domains, 19 are added
                                        ' and cntSetting ends at 21.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                                        ConvertList( _
                                                                source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            ' cntSetting stays one past the number of entries
                                            ' added so far, which is where padding will start.
                                            cntSetting += 1
                                        End If
                                    Next i
                                ' Nds and Ntlm get only the single representative entry, so
                                ' padding starts at index 2.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add( _
                                                ConvertList( _
                                                        source.AuthMode.ServerSetting))
                                    cntSetting = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add( _
                                                ConvertList( _
                                                        source.AuthMode.ServerSetting))
                                    cntSetting = 2
                            End Select
                        End If
                        ' その他のデータを初期化
                        If cntSetting <= 20 Then
                            ' Pads the list to exactly 20 entries. For example, Active Directory
                            ' with 3 domains leaves cntSetting at 5, so indices 5 to 20 add 16
                            ' blank entries after the 4 real ones. When 19 domains were taken,
                            ' cntSetting is 21 and the guard skips padding.
                            For i = cntSetting To 20
                                objAuthServerInfo = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding entries get sequential string indices, while the real
                                ' domain entries keep the Index they had in the source.
                                objAuthServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(objAuthServerInfo)
                            Next i
                        End If
                    End With
                End With

                '  カード認証モード設定
                With .TrackMode
                    ' Only the track type is carried over for card authentication.
                    .TrackType = source.TrackMode.TrackType
                End With

                '  個人ユーザー認証設定
                With .PublicUserSetting
                    ' These public-user fields are copied unchanged; only the function and output
                    ' switches below pass through ChengeBoolean.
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
                        .IsEnablePrint = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With

                    ' Each print block keeps its numeric Limit unchanged and maps only its on/off
                    ' switches.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        ' Colour send has only a single send switch to map.
                        .IsSend = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With
            End With
            ' Returns the object now also held in dest, so callers may use either the return value
            ' or the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' Copies index, entry and domain name into dest, creating dest when it is Nothing, and
        ''' returns it. Unlike the overload that builds a server entry, Entry is copied directly
        ''' rather than through ChengeBoolean, and no edit flag is touched.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                            ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                            ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                        As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the representative server entry at index 1, marked as an entry, and takes its
        ''' server name from the field that matches the type: the Active Directory domain, the NDS
        ''' tree or the NTLM domain. For any other server type the new object comes back with none
        ''' of these fields set.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                            ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) _
                        As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed to a ByRef parameter so SetEditFlag can change it;
                        ' even for a property, Visual Basic writes the changed value back after
                        ' the call.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' NDS keeps both tree and context, and the tree also serves as the server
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
        ''' Turns one source domain entry into an Active Directory server entry that keeps the
        ''' source index and maps its entry value through ChengeBoolean; ConvertItem adds these
        ''' after the representative entry.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                            ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                        As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = UnityToUnity.V34toV421.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Moves a Registered flag to Modified and leaves every other value as it was, so calling
        ''' it twice has the same effect as calling it once.
        ''' </summary>
        Private Shared Sub SetEditFlag( _
            ByRef enmEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class

End Namespace
