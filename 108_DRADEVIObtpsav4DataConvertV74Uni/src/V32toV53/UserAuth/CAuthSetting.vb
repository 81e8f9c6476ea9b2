' Converts a V32 user-authentication setting into its V53 form. ConvertItem walks each section in
' turn: it turns string flags into Booleans through CCommon.ChengeBoolean, derives the newer
' All/BlackOnly/Off function-limit strings from the source's Boolean flags, and rebuilds the
' domain and authentication-server lists. The three ConvertList overloads do the per-entry work
' for those lists. The authentication-server list always ends with twenty entries: the configured
' server comes first when the source auth type is "Server", then Active Directory domains, then
' blank numbered slots. Each server entry built here passes its edit flag through SetEditFlag,
' which turns Registered into Modified.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V32toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V32toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest from source and returns it. When dest is Nothing, a new object is created and
        ''' also handed back through the ByRef argument; otherwise the caller's object is
        ''' overwritten in place, and members not assigned below keep whatever dest held before.
        ''' source and its nested sections are read without checks, so they must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem( _
           ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
           ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting) _
           As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            Dim i As Integer

            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If
            With dest
                '概要部
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '-----------------------------------------------------------------------
                'CommonMode 
                '-----------------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean maps an empty or Nothing string to False, so an absent V32
                    ' value turns the option off rather than failing.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                '-----------------------------------------------------------------------
                'AuthMode 
                '-----------------------------------------------------------------------
                '変換元の認証方式を一旦保持
                Dim AuthType As String
                With .AuthMode
                    AuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    '-----------------------------------------------------------------------
                    'ServerSetting 
                    '-----------------------------------------------------------------------
                    Dim i_AuthIndex As Integer
                    With .ServerSetting

                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' IsEnableScanToUsb is already Boolean on the source side and is
                            ' copied as is, unlike the string flags around it.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The ...2 strings come from the source's Boolean IsEnable...
                            ' properties, not from the strings converted above. Server-side limits
                            ' only get "All" or "Off", with no black-only level.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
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
                        ' ドメイン情報リストのコピー
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing two arguments selects the overload that keeps the V32
                            ' domain-info shape, and passing Nothing makes it create a fresh entry
                            ' for each domain.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' i_AuthIndex is the next slot number to fill. It stays 1 when no server
                        ' entry is added, so the padding below then creates all twenty slots.
                        i_AuthIndex = 1

                        ' 認証サーバー情報リストのコピー
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList

                        ' Only the "Server" auth type puts real servers in the list. Any other
                        ' auth type, or a server type not matched below, leaves the list to
                        ' padding alone.
                        If AuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name itself, while Nds and Ntlm point at "1", the
                                    ' index of the entry added next.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The configured server becomes the first entry, with Index
                                    ' "1".
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i_AuthIndex = 2
                                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domains fit after the primary entry,
                                        ' which keeps the list at twenty. For example, 25 domains
                                        ' add indices 0 to 18 and leave i_AuthIndex at 21, so no
                                        ' padding is added.
                                        If i < 19 Then
                                            ' This single-argument overload turns a domain into an
                                            ' authentication-server entry that keeps the domain's
                                            ' own Index.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            i_AuthIndex = i_AuthIndex + 1
                                        End If
                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i_AuthIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i_AuthIndex = 2
                            End Select
                        End If

                        '空白部分の追加
                        If i_AuthIndex <= 20 Then
                            ' Padding fills the remaining numbers up to 20, so every path ends
                            ' with twenty entries. For example, Active Directory with 3 domains
                            ' leaves i_AuthIndex at 5 and adds blanks "5" to "20", giving 1 + 3 +
                            ' 16.
                            For i = i_AuthIndex To 20
                                ' Dim with New inside the loop gives each blank slot its own
                                ' object.
                                Dim oAuthenticationServerInfo As New CAuthenticationServerInfo
                                oAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(oAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With

                '-----------------------------------------------------------------------
                'TrackMode 
                '-----------------------------------------------------------------------
                .TrackMode.TrackType = source.TrackMode.TrackType

                '-----------------------------------------------------------------------
                'PublicUserSetting 
                '-----------------------------------------------------------------------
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
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' The colour level comes from the source's print settings: colour allowed
                        ' gives "All"; otherwise black-and-white allowed gives "BlackOnly". When
                        ' print is enabled but neither is allowed, EnablePrint2 is not assigned
                        ' and keeps dest's existing value.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print send and copy below follow the same colour/black-only rule as
                        ' print, both reading ColorPrint and BwPrint.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax send look at ColorSend instead and have no fallback check,
                        ' so enabled without colour always yields "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With

                    With .TotalPrint
                        ' Limit values are copied unchanged; only the on/off flags go through
                        ' ChengeBoolean.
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
                    ' Only the colour-send flag is carried over for ColorSend, converted from the
                    ' source's Send string.
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With


            ' The returned object is the same one dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Copies one V32 domain entry into the V53 domain-info shape, assigning Entry directly
        ''' rather than through ChengeBoolean. Like ConvertItem, it creates dest when given Nothing
        ''' and returns the object it filled.
        ''' </summary>
        Public Shared Function ConvertList( _
           ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
           ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
           As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Builds the primary authentication-server entry from the server setting. Each recognised
        ''' type gets Index "1", is marked as an entry, and takes its server name from the field
        ''' that identifies that type: the domain, the NDS tree or the NTLM domain. An unrecognised
        ''' ServerType returns a new entry with none of these set.
        ''' </summary>
        Public Shared Function ConvertList( _
           ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) _
           As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New CAuthenticationServerInfo

            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag works on the new object's initial flag. Because the argument
                        ' is ByRef, VB writes the result back whether EditFlag is a field or a
                        ' property.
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
        ''' Turns one V32 Active Directory domain into an authentication-server entry. Unlike the
        ''' primary entry, Index comes from the source and IsEntryInfo follows its Entry string, so
        ''' an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList( _
           ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
           As CAuthenticationServerInfo
            Dim dest As New CAuthenticationServerInfo With { _
                .Index = source.Index, _
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry), _
                .ServerType = "ActiveDirectory", _
                .ServerName = source.ActiveDirectoryDomain _
            }
            ' A VB object initializer can only set direct members, so the nested domain value is
            ' written here after construction.
            dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(dest.EditFlag)
            Return dest
        End Function

        '-----------------------------------------------------------------------
        ' 概要　　: エディットフラグ設定
        '-----------------------------------------------------------------------
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)
            ' Only Registered is changed, to Modified; for example, Appended or NotRegistered pass
            ' through unchanged.
            Select Case enmEditFlag
                Case EEditFlag.Registered
                    enmEditFlag = EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
