' Converts V32 user-authentication settings into the V64 model. ConvertItem walks the V32 setting
' section by section: common mode, authentication mode with its server setting, track mode and
' public user. Along the way it turns string flags into Booleans through CCommon.ChengeBoolean and
' derives the newer All/BlackOnly/Off function-limit strings from V32 Boolean flags. The
' ConvertList overloads convert single entries: one keeps Active Directory domains as V64 domain
' objects, and two build authentication server entries from the server setting or from one domain.
' SetEditFlag then turns Modified into Appended on each server entry, and the server list always
' ends with 20 entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter

Namespace V32toV64.UserAuth

    Public Class CAuthSetting

#Region "変換"
        ''' <summary>
        ''' ユーザー認証設定　変換処理
        ''' </summary>
        ''' <param name="source">変換対象ﾃﾞｰﾀ</param>
        ''' <returns>変換後ﾃﾞｰﾀ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting
            ' count is the loop variable of both domain loops and of the blank-slot loop below.
            Dim count As Integer = 0
            ' Keeps the V32 authentication type so that the server-list step further down can
            ' branch on it.
            Dim strBefAuthType As String
            'インスタンスの作成
            If dest Is Nothing Then
                ' Created only when the caller passes Nothing; dest is ByRef, so the caller also
                ' receives the new instance. Sub-objects such as CommonMode, AuthMode and
                ' PublicUserSetting are written through without being created here, so they must
                ' already exist on dest.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting
            End If

            With dest
                '編集フラグ 
                .EditFlag = v4.DataConvertV64.UnityToUnity.V32toV64.Common.CCommon.GetEditFlag(source.EditFlag)

                '共通モード
                With .CommonMode
                    ' LimitAction is copied as it is, while the V32 text flags become Booleans,
                    ' with empty or missing text giving False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証モード
                With .AuthMode
                    strBefAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'サーバー設定
                    With .ServerSetting
                        '機能制限
                        With .FunctionLimit
                            ' The Is* flags come from the V32 text fields, but the All/Off strings
                            ' below come from the V32 Boolean properties, so the two sets can be
                            ' driven by different source values.
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' This value is already a Boolean on the V32 side, so it is copied
                            ' without ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' Server-side limits have only two levels: True gives "All" and
                            ' anything else gives "Off". Unlike the public-user section, no
                            ' BlackOnly level is derived here.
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
                        ' A new list replaces any list on dest, so a reused destination gains no
                        ' duplicates. The two-argument call resolves to the overload that keeps
                        ' each entry as a V64 domain object. An empty source list adds nothing,
                        ' while a Nothing list throws at Count.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count), Nothing))
                        Next
                        'サーバー情報
                        Dim listIndex As Integer = 1
                        Dim insertObj As CAuthenticationServerInfo

                        ' The server list is rebuilt from scratch: converted entries come first,
                        ' then blank entries from slot listIndex up to slot 20.
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Server entries are built only when the V32 authentication type was
                        ' "Server". Any other type, or a server type not listed below, leaves
                        ' listIndex at 1 and yields 20 blank entries.
                        If strBefAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory, the default server is the V32 default
                                    ' domain, and the primary domain from the server setting
                                    ' becomes the first entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    listIndex = 2
                                    For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 extra domains are taken (count 0 to 18), so
                                        ' together with the first entry the list never passes 20
                                        ' entries, and further domains are dropped. Example: 3
                                        ' domains give four entries and listIndex 5, then 16 blank
                                        ' slots 5 to 20 follow. With 19 or more domains, listIndex
                                        ' reaches 21 and no blanks are added.
                                        If (count < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                                            listIndex = listIndex + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS and NTLM contribute a single entry with the default
                                    ' server set to "1", so 19 blank entries follow.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    listIndex = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    listIndex = 2
                            End Select
                        End If
                        ' Blank entries carry only their slot number as Index. The check skips
                        ' padding only when 19 extra domains have already filled the list.
                        If listIndex <= 20 Then
                            For count = listIndex To 20
                                insertObj = New CAuthenticationServerInfo
                                insertObj.Index = count.ToString
                                .AuthenticationServerInfoList.Add(insertObj)
                            Next
                        End If
                    End With
                End With

                '個別モード
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'パブリック管理
                With .PublicUserSetting
                    ' Public-user identity, password and track fields are copied unchanged, with
                    ' no flag conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print, PrintSend and Copy take their level from the V32 print
                        ' permissions: colour printing allowed gives "All", otherwise
                        ' black-and-white printing gives "BlackOnly". If the function is enabled
                        ' but neither kind of printing is allowed, the field is not assigned and
                        ' keeps its existing value. Example: IsEnablePrint True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Same three-way rule as print, driven by the same colour and
                        ' black-and-white print permissions.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and FaxSend look at the colour-send permission instead and have no
                        ' unassigned case: without colour sending they fall back to "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copying uses the print permissions, not the send permission, to choose
                        ' between "All" and "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Same rule as scan: the colour-send permission decides between "All" and
                        ' "BlackOnly".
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
                    'トータル印刷枚数
                    With .TotalPrint
                        ' Limits are copied as they are, while the LimitOn, Print and Send text
                        ' flags become Booleans. The level strings above read V32 Boolean
                        ' properties, so they do not depend on these converted values.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'モノクロ印刷
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラー印刷
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー送信
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
                '変換後のデータを返却
                Return dest
            End With

        End Function

        ''' <summary>
        ''' Active Directoryドメイン情報に変換
        ''' </summary>
        ''' <param name="source">変換対象ﾃﾞｰﾀ</param>
        ''' <param name="dest">変換後ﾃﾞｰﾀ</param>
        ''' <returns>変換後ﾃﾞｰﾀ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            'インスタンスの作成
            If dest Is Nothing Then
                ' Copies the three domain fields unchanged, Entry included; the server-entry
                ' overload further down turns Entry into a Boolean instead. dest is ByRef and is
                ' created only when Nothing.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                'キー情報
                .Index = source.Index
                'エントリー情報
                .Entry = source.Entry
                'Activeドメイン
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                '変換後のデータを返却
                Return dest
            End With

        End Function

        ''' <summary>
        ''' サーバ情報に変換
        ''' </summary>
        ''' <param name="source">変換対象ﾃﾞｰﾀ</param>
        ''' <returns>変換後ﾃﾞｰﾀ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the first server entry from the V32 server setting; its shape depends on the
            ' server type.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Active Directory and NTLM give an in-use entry with Index "1", named after the
                ' configured domain. NDS only marks the entry as not in use and sets no Index,
                ' name or type. Any other type leaves every field at the new object's defaults.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB copies its value in and
                        ' writes the result back to the property after SetEditFlag returns.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .IsEntryInfo = False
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
        ''' サーバ情報に変換
        ''' </summary>
        ''' <param name="source">変換対象ﾃﾞｰﾀ</param>
        ''' <returns>変換後ﾃﾞｰﾀ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds a server entry for one extra Active Directory domain. It keeps the domain's
            ' own Index and turns its Entry text into IsEntryInfo, where empty text gives False.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function
#End Region

        ''' <summary>
        ''' 変更されたデータを変更前の状態に戻す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag)
            ' Only Modified changes, becoming Appended; any other flag is left as it is. Callers
            ' apply this to newly built entries, so the result depends on the flag a new entry
            ' starts with.
            Select Case enmEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

       
    End Class

End Namespace
