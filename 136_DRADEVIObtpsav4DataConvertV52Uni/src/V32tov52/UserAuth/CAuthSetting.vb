' Converts v3.2 user-authentication settings into the v5.2 model. ConvertItem walks the common
' mode, authentication mode, track mode and public-user sections, turning string flags into
' Booleans with CCommon.ChengeBoolean. It also derives the new three-state "…2" function limits
' ("All", "BlackOnly", "Off") from the old Boolean flags and colour settings. For server
' authentication it fills a 20-slot server list by calling the ConvertList overloads for the
' primary server and each Active Directory domain, then padding with blank entries. SetEditFlag is
' applied to each converted server entry so that a Modified flag is stored as Registered.
Imports dataV320_A0 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports dataV4 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth

Namespace V32tov52.UserAuth
    ''' <summary>認証設定情報変換クラス</summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定変換クラス
        ''' </summary>
        ''' <param name="source">v3.2認証設定情報クラス</param>
        ''' <param name="dest">v5.2認証設定情報クラス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                        ByVal source As dataV320_A0.CAuthSetting _
                        , ByRef dest As dataV4.CAuthSetting) As dataV4.CAuthSetting
            Dim intServerCnt As Integer = 0
            ' When the caller passes Nothing, a new v5.2 object is created and handed back through
            ' ByRef. Otherwise the caller's existing object is filled in place.
            If dest Is Nothing Then
                dest = New dataV4.CAuthSetting
            End If
            Dim strAuthType As String
            Dim intLocalCnt As Integer
            With dest
                '編集状態フラグ
                .EditFlag = v4.DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' String flags go through ChengeBoolean, so an empty value becomes False and
                    ' text that is neither Boolean nor numeric raises an exception.
                    .IsNoAuthPrintOn = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' The auth type is kept in strAuthType and tested further down to decide
                    ' whether real server entries are built.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'サーバモード
                    With .ServerSetting
                        With .FunctionLimit
                            '印刷
                            .IsEnablePrint = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            'スキャン
                            .IsEnableScan = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            'Faxスキャン
                            .IsEnableFaxSend = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            'コピー
                            .IsEnableCopy = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            'プリントスキャン
                            .IsEnablePrintSend = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            'BOX
                            .IsEnableBox = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            'USB
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' For server mode the new three-state limits only ever get "All" or
                            ' "Off", never "BlackOnly". These tests read the v3.2 Boolean
                            ' IsEnable… properties, not the string Enable… fields converted just
                            ' above.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then '変更点
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then '変更点
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then '変更点
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then '変更点
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then '変更点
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
                        ' A new list replaces whatever dest held, so converting into an existing
                        ' object does not accumulate domains. Each entry is copied with the
                        ' two-argument ConvertList.
                        .ActiveDirectoryDomainInfoList = New dataV4.Parameter.CActiveDirectoryDomainInfoList
                        For intLocalCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLocalCnt), Nothing))
                        Next
                        ' intServerCnt is the 1-based index of the next free server slot; 1 means
                        ' the list is still empty.
                        intServerCnt = 1
                        .AuthenticationServerInfoList = New dataV4.Parameter.CAuthenticationServerInfoList
                        ' Only server authentication gets real server entries. Any other auth type
                        ' leaves the list to be filled entirely with 20 blank slots.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, while Nds and Ntlm below use "1", the index
                                    ' given to the primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The primary entry, built from the server setting itself,
                                    ' takes slot 1.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCnt = 2
                                    For intLocalCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domains (positions 0 to 18) are added, so
                                        ' together with the primary entry the list cannot exceed
                                        ' 20. For example, 25 domains give 1 + 19 = 20 entries,
                                        ' and intServerCnt ends at 21.
                                        If (intLocalCnt < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLocalCnt)))
                                            intServerCnt = intServerCnt + 1
                                        End If

                                    Next
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCnt = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCnt = 2
                            End Select
                        End If
                        ' Pads with blank entries indexed intServerCnt to 20, so the list always
                        ' ends with 20 items. For example, 3 AD domains fill slots 1–4 and slots
                        ' 5–20 are blank, and Nds fills slot 1 with 2–20 blank. When intServerCnt
                        ' is 21, nothing is added.
                        If intServerCnt <= 20 Then
                            For intLocalCnt = intServerCnt To 20
                                Dim objDefaultAuth As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' A padding entry gets only its index, as a string; every other
                                ' field keeps its constructor value.
                                objDefaultAuth.Index = intLocalCnt.ToString
                                .AuthenticationServerInfoList.Add(objDefaultAuth)
                            Next
                        End If
                    End With
                End With
                With .TrackMode
                    ' The track type is copied unchanged.
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' The overwrite flag and password are copied as given, without conversion.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .FunctionLimit
                        '印刷
                        .IsEnablePrint = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        'スキャン
                        .IsEnableScan = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        'プリントスキャン
                        .IsEnablePrintSend = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        'コピー
                        .IsEnableCopy = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        'Faxスキャン
                        .IsEnableFaxSend = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        'Box
                        .IsEnableBox = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        'USB
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '印刷
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Colour printing takes precedence: "All" if colour is allowed,
                            ' otherwise "BlackOnly" if monochrome is. If neither is allowed,
                            ' EnablePrint2 keeps the value it already had. These tests read the
                            ' source's Boolean IsPrint, not the string Print fields converted
                            ' further down.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        'プリントスキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Print-send follows the same colour/monochrome print test as
                            ' printing.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'スキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan uses the colour-send flag instead. Any enabled scan gets a
                            ' value: "All" with colour sending, otherwise "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'コピー
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy follows the print rules, so copy with neither colour nor
                            ' monochrome print allowed leaves EnableCopy2 unchanged.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'Faxスキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax send follows the same colour-send rule as scan.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    ' All→'0'には注意。
                    '合計印刷回数設定設定
                    With .TotalPrint
                        ' Limits are copied as they are, while the string LimitOn flags are
                        ' converted to Booleans.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'モノクロ印刷設定
                    With .BwPrint
                        .IsLimitOn = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'カラー印刷設定'
                    With .ColorPrint
                        .IsLimitOn = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'カラー送信設定
                    With .ColorSend
                        ' The colour-send string is converted here, after the scan and fax limits
                        ' above have already read the source's Boolean IsSend.
                        .IsSend = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            ' Returns the same instance the ByRef dest now refers to.
            Return dest
        End Function


        ''' <summary>活性ディレクトリサーバドメイン登録情報</summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As dataV320_A0.Parameter.CActiveDirectoryDomainInfo, ByRef dest As dataV4.Parameter.CActiveDirectoryDomainInfo) As dataV4.Parameter.CActiveDirectoryDomainInfo
            ' Copies one Active Directory domain entry into the v5.2 domain-info type, reusing
            ' dest when one is supplied.
            If dest Is Nothing Then
                dest = New dataV4.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index '詳細設定を行っているインデックス(1固定)
                ' Entry is copied as is here, whereas the server-list overload below passes it
                ' through ChengeBoolean.
                .Entry = source.Entry ' かならずｔｒｕｅ ' 登録の有無
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain ' 活性ディレクトリサーバドメイン名称
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds the primary server entry from the server setting. It always gets Index "1" and is
        ''' marked as registered, and its server name comes from the domain, NDS tree or NTLM domain
        ''' according to ServerType. Any other ServerType returns the object with constructor
        ''' defaults.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As dataV320_A0.Parameter.CServerSetting) As dataV4.Parameter.CAuthenticationServerInfo

            Dim objData As New dataV4.Parameter.CAuthenticationServerInfo
            With objData
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag only rewrites the flag when the new object's flag is
                        ' Modified.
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
            Return objData
        End Function

        ''' <summary>活性ディレクトリサーバドメイン登録情報</summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As dataV320_A0.Parameter.CActiveDirectoryDomainInfo) As dataV4.Parameter.CAuthenticationServerInfo
            Dim objData As New dataV4.Parameter.CAuthenticationServerInfo
            With objData
                ' The slot index comes from the source domain entry, not from its position in the
                ' server list.
                .Index = source.Index '詳細設定を行っているインデックス(1固定)
                ' The registration flag goes through ChengeBoolean, so an empty Entry yields an
                ' unregistered slot.
                .IsEntryInfo = DataConvertV52.UnityToUnity.V32tov52.Common.CCommon.ChengeBoolean(source.Entry) ' かならずｔｒｕｅ ' 登録の有無
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objData
        End Function

        ''' <summary>
        ''' 再作製or更新のみ四種に分離
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag)
            '再作製or更新のみ分離
            Select Case enmEditFlag
                ' Only Modified is rewritten, to Registered. Appended, Deleted and every other
                ' state pass through unchanged.
                Case v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
