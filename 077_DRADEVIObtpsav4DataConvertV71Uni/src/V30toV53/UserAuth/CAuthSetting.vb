' Converts an older user-authentication settings object into the newer one field by field, filling
' either the caller's object or a new one. Settings held as text become Booleans through the
' shared common helper. The newer function-limit levels ("All", "BlackOnly", "Off") are worked out
' from the source's enable flags together with its color and black-and-white print and send flags,
' and IsMonochrome decides whether print and copy can be limited by color. For server
' authentication, three ConvertList overloads build the list items: one copies an Active Directory
' domain entry, one builds the primary server entry at Index 1, and one turns a domain entry into
' an extra server entry. The server list is then padded with blank numbered entries up to Index
' 20.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V30toV53.UserAuth
    ''' <summary>データ変換クラス(UserAuth)</summary>
    ''' <remarks>機能詳細説明</remarks>
    Public Class CAuthSetting
        ''' <summary>変換処理</summary>
        ''' <remarks>機能詳細説明</remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            Dim intCount As Integer = 0
            ' Holds the source's authentication type for the later Select that decides which
            ' server entries are built.
            Dim strAuthType As String

            ' An existing dest is overwritten in place, but its two server lists are replaced
            ' below rather than added to.
            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The source stores these flags as text: empty text becomes False, and text
                    ' that CBool cannot read throws.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        Dim intCntAuth As Integer
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The server-setting levels read the source's Boolean IsEnable
                            ' properties, not the text fields converted above, and only ever take
                            ' "All" or "Off"; there is no "BlackOnly" case here, unlike the
                            ' public-user levels.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        ' Server connection fields are copied unchanged; the server entries below
                        ' read them again from the source, not from dest.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces any list dest already held, so a reused dest keeps
                        ' no old domain entries. Passing Nothing makes the two-argument overload
                        ' create a new object for each source entry, and an empty source list
                        ' leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount), Nothing))
                        Next

                        ' intCntAuth is the Index the first padding entry will take. It stays 1
                        ' when no server entry is added, for example when AuthType is not "Server"
                        ' or the server type is none of the three below; padding then fills Index
                        ' 1 to 20, and DefaultServer is not assigned.
                        intCntAuth = 1
                        .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        Select Case strAuthType
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' For Active Directory the default server is the default
                                        ' domain name itself, while Nds and Ntlm point
                                        ' DefaultServer at the primary entry "1".
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' This call resolves to the overload taking the whole
                                        ' server setting, which builds the primary entry with
                                        ' Index "1" for the chosen server type.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intCntAuth = 2 'Index=1が使用されている為、Index=2から追加
                                        For intCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            ' Only source entries 0 to 18 are added, so at most 19
                                            ' domain entries follow the primary one. Example: with
                                            ' 5 domains intCntAuth ends at 7, padding adds Index 7
                                            ' to 20, and the list holds 1 + 5 + 14 = 20 entries.
                                            ' With 19 or more domains intCntAuth reaches 21, and
                                            ' no padding is added.
                                            If (intCount < 19) Then 'Max=21件まで
                                                ' This call resolves to the one-argument overload
                                                ' for a domain entry, which keeps the source entry's
                                                ' Index rather than numbering it from intCntAuth.
                                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCount)))
                                                intCntAuth = intCntAuth + 1
                                            End If
                                        Next
                                    Case "Nds"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intCntAuth = 2 'Index=1が使用されている為、Index=2から追加
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        intCntAuth = 2 'Index=1が使用されている為、Index=2から追加
                                End Select
                        End Select
                        ' The list is padded with blank entries numbered intCntAuth to 20. For Nds
                        ' or Ntlm that adds Index 2 to 20, nineteen entries, giving 20 in all.
                        ' Once intCntAuth reaches 21, no padding is added.
                        If intCntAuth <= 20 Then
                            ' Padding numbers continue from the count of entries added, not from
                            ' the Index values copied from the source domain entries.
                            For intCount = intCntAuth To 20
                                Dim objServerInfo As CAuthenticationServerInfo = New CAuthenticationServerInfo()
                                objServerInfo.Index = intCount.ToString()
                                .AuthenticationServerInfoList.Add(objServerInfo)
                            Next
                        End If
                    End With
                End With
                .TrackMode.TrackType = source.TrackMode.TrackType
                With .PublicUserSetting
                    ' Public-user identity, password and tracking fields are copied unchanged,
                    ' with no text-to-Boolean conversion.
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
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax send and scan are decided the same way whether or not the device is
                        ' monochrome. The level is "Off" when the function is disabled; otherwise
                        ' it is "All" when the source's ColorSend.IsSend is True and "BlackOnly"
                        ' when it is not.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a color device, print, print send and copy take "All" when color
                        ' printing is allowed and "BlackOnly" when only black-and-white printing
                        ' is. If the function is enabled but neither print flag is True, the level
                        ' is not assigned and keeps whatever value dest already had.
                        If (IsMonochrome = False) Then
                            'PrintまたはPrint Send
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnablePrint2 = "All"
                                Else
                                    If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                        .EnablePrint2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "All"
                                Else
                                    If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                        .EnablePrintSend2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            'Copy
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnableCopy2 = "All"
                                Else
                                    If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                        .EnableCopy2 = "BlackOnly"
                                    End If
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            'Copy
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            'Print
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With
                    With .TotalPrint
                        ' Page limits are copied unchanged; only the on/off and allow flags go
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '******** #31642 ***********************
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '********************************************************
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

            Return dest
        End Function

        ''' <summary>変換処理(タイプ1)</summary>
        ''' <remarks>機能詳細説明</remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            ' Fills the passed entry or a new one and copies Index, Entry and domain unchanged;
            ' ConvertItem always passes Nothing, so each list item is a new object.
            If dest Is Nothing Then
                dest = New CActiveDirectoryDomainInfo()
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>変換処理(タイプ2)</summary>
        ''' <remarks>機能詳細説明</remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
            Dim dest As CAuthenticationServerInfo = New CAuthenticationServerInfo()
            With dest
                ' Only "ActiveDirectory", "Nds" and "Ntlm" fill the entry; any other server type
                ' returns an entry with every field at its default, though ConvertItem calls this
                ' only within the same three cases. Each case fixes Index at "1", sets IsEntryInfo
                ' True and takes ServerName from the domain or tree that matches the type.
                Select Case source.ServerType
                    Case "ActiveDirectory"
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

            Return dest
        End Function
        ''' <summary>変換処理(タイプ3)</summary>
        ''' <remarks>機能詳細説明</remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
            Dim dest As CAuthenticationServerInfo = New CAuthenticationServerInfo()
            With dest
                ' Unlike the primary entry, Index comes from the source entry and IsEntryInfo from
                ' its Entry text, which becomes False when empty. The server name and the Active
                ' Directory domain both take the source's domain.
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>EditFlagを設定する</summary>
        ''' <param name="enmEditFlag">EditFlag</param>
        ''' <remarks>機能詳細説明</remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
