' Converts V34 user authentication settings into the V53 layout. ConvertItem copies the common,
' auth-mode, track and public-user settings. It turns string flags into Booleans through
' CCommon.ChengeBoolean and derives the newer "All"/"BlackOnly"/"Off" level strings from the
' source's Boolean flags. For server authentication it builds a fixed-size server list: the
' ConvertList overloads turn the main server setting and each Active Directory domain into server
' entries, and placeholder entries pad the list up to index 20. SetEditFlag turns a new server
' entry's NotRegistered flag into Deleted.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V34toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V34toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest from source and returns it; dest is created when Nothing and written back
        ''' through ByRef. When an existing dest is passed, every field below is overwritten except
        ''' the public-user level strings noted further down. The AD domain and server lists are
        ''' replaced with new lists, not appended to.
        ''' </summary>
        Public Shared Function ConvertItem( _
           ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting _
            ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' iCntServer holds the next index for a placeholder server entry. stAuthentication
            ' keeps the source auth type for the server-list Select further down. o is the counter
            ' that all the loops share.
            Dim iCntServer As Integer = 0
            Dim stAuthentication As String
            Dim o As Integer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' The edit flag is mapped by name through CCommon.GetEditFlag. Apart from the two
                ' lists, the nested groups below are filled field by field on dest's existing
                ' sub-objects rather than replaced.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '' 以降はすべて１レイヤーコピー

                ' 共通設定（基本機能制限）
                With .CommonMode
                    ' LimitAction is copied as is; the print and pull-scan flags are strings in
                    ' V34 and become Booleans here.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' 認証モード
                With .AuthMode
                    ' The auth type is kept in stAuthentication because the server list further
                    ' down gets a main server entry only when it equals "Server".
                    stAuthentication = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    ' サーバーモード
                    With .ServerSetting
                        ' 機能制限
                        With .FunctionLimit
                            ' Each IsEnable* Boolean here comes from the matching V34 string
                            ' field. The *2 level strings further down come from the source's
                            ' separate IsEnable* Booleans, so the two can disagree if the source
                            ' fields do.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Booleans in V34 and are copied directly.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' Server-mode level strings have only two states: a true source flag
                            ' gives "All" and anything else gives "Off". There is no "BlackOnly"
                            ' here, unlike the public-user block.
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
                        ' These fields are copied unchanged. Their source values also decide which
                        ' main server entry ConvertList builds below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list is created on each call. Each source domain is then converted
                        ' by the two-argument ConvertList into a new V53 domain entry that carries
                        ' its Index, Entry and domain name. An empty source list leaves this list
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        'ADの描画をentryを信じて描画
                        For o = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(o), Nothing))
                        Next
                        'Scopeを個別に追加
                        iCntServer = 1
                        ' With iCntServer at 1, an auth type other than "Server", or a server type
                        ' not listed below, adds no entry, and the padding then produces 20 empty
                        ' entries indexed 1 to 20. Otherwise entry 1 is the main server from
                        ' ConvertList, followed for AD by its domains and then the placeholders.
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        Select Case stAuthentication
                            Case "Server"
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"
                                        ' For AD the default server is the default domain name,
                                        ' not an index.
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        .AuthenticationServerInfoList.Add((ConvertList(source.AuthMode.ServerSetting)))
                                        iCntServer = 2
                                        ' Only domains at positions 0 to 18 are added, at most 19
                                        ' of them, so together with the main entry the list never
                                        ' exceeds 20 items; 25 domains, for example, add 19 and
                                        ' leave iCntServer at 21. Added entries take their Index
                                        ' from the source domain, while placeholders are numbered
                                        ' from iCntServer.
                                        For o = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            If (o < 19) Then
                                                .AuthenticationServerInfoList.Add((ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(o))))
                                                iCntServer = iCntServer + 1
                                            End If
                                        Next
                                    Case "Nds"
                                        ' Nds and Ntlm do not use the AD domain list for the
                                        ' server list. Their default server "1" matches the Index
                                        ' that ConvertList gives the single main entry.
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add((ConvertList(source.AuthMode.ServerSetting)))
                                        iCntServer = 2
                                    Case "Ntlm"
                                        .DefaultServer = "1"
                                        .AuthenticationServerInfoList.Add((ConvertList(source.AuthMode.ServerSetting)))
                                        iCntServer = 2
                                End Select
                        End Select
                        '未接続サーバの項目を生成
                        Dim objAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' Pads with empty entries indexed iCntServer through 20 inclusive. Nds or
                        ' Ntlm leave iCntServer at 2, giving placeholders 2 to 20 and 20 entries
                        ' in all. Three AD domains give placeholders 5 to 20. Nothing is added
                        ' once iCntServer reaches 21.
                        If iCntServer <= 20 Then
                            For o = iCntServer To 20
                                ' A placeholder sets only Index, as text such as "7"; every other
                                ' field keeps the value the V53 constructor gives it.
                                objAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServerInfo.Index = o.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
                End With
                With .TrackMode
                    ' Track mode carries over only the track type.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' 認証モード（公共ユーザー設定）
                With .PublicUserSetting
                    ' The public user's identity, password and track fields, including
                    ' OverWritePassword and the stored Password, are copied unchanged.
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
                    ' 機能制限
                    With .FunctionLimit
                        ' As in server mode, these Booleans are parsed from V34 strings, and the
                        ' last two are copied as Booleans.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print, print-send and copy levels depend on the source's color and
                        ' black-and-white print permissions. Color allowed gives "All", only
                        ' black-and-white gives "BlackOnly", and a disabled function gives "Off".
                        ' If the function is enabled but neither print flag is set, the level
                        ' string is not assigned and keeps its current value in dest.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Color takes precedence when both color and black-and-white printing
                            ' are allowed.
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
                        ' Scan and fax levels look only at the color send flag. Enabled with color
                        ' send gives "All", enabled without it gives "BlackOnly", and disabled
                        ' gives "Off".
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

                    ' トータル枚数制限
                    With .TotalPrint
                        ' Limits are copied as is, and the limit-on flags are parsed from strings.
                        ' The level strings above were derived from the source's IsPrint and
                        ' IsSend, not from these dest values, so moving this block does not change
                        ' them.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' 白黒プリント
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        ' In V34 a print permission exists both as the string Print, parsed here,
                        ' and as the Boolean IsPrint read above. Both are taken from the source.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' カラープリント
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' カラー送信
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' Returns the same object that was assigned to dest.
            Return dest
        End Function

        '' 
        'Function         :   ConvertList
        'Parameters       :   ByVal (Copy　Source, ByRef Copy　Dest)
        'Description      :   キャビネット情報ドメインリスト情報をコピーする
        '' 
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Creates dest when it is Nothing, written back through ByRef, then copies the
            ' domain's Index, Entry and name. Entry is assigned as is here, whereas the
            ' server-entry overload parses it into IsEntryInfo.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the main server entry from the server setting. For each of the three known server
        ''' types it sets Index "1", marks the entry as present, names it by AD domain, NDS tree or
        ''' NTLM domain, and fills the matching type-specific info. An unknown type returns a new
        ''' entry with none of these set.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef. If it is a property, VB copies the updated
                        ' value back to it after the call.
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
        ''' Turns one AD domain into a server entry with the source's Index. IsEntryInfo is parsed
        ''' from Entry, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        'EditFlagの投入
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only NotRegistered is changed, to Deleted. Any other flag, including the one a newly
            ' built entry starts with, is left as is.
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
        End Sub

    End Class
End Namespace
