' Converts V34 user-authentication settings into the V70 model. ConvertItem walks the V34 object
' section by section, reusing a caller-supplied V70 object or creating one, and turns string
' switches into Booleans through ChengeBoolean and edit flags through GetEditFlag. Where V70 adds
' fields, it derives them: the string-valued "2" permission levels come from V34 Booleans and
' color settings. A list of 20 authentication-server slots is built from the V34 server setting
' and its Active Directory domains by the ConvertList overloads. Slots the source does not fill
' are padded with blank entries numbered up to 20.
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V34toV70.Common.CCommon

Namespace V34toV70.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' AuthSettingをコピーする
        ''' </summary>
        ''' <param name="source">入力元オブジェクト(V34版)</param>
        ''' <param name="dest">出力先オブジェクト(V70版)</param>
        ''' <returns>コピー後オブジェクト(V70版)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DataObjectV34.Device.UserAuth.CAuthSetting _
                                            , ByRef dest As DataObjectV70.Device.UserAuth.CAuthSetting) As DataObjectV70.Device.UserAuth.CAuthSetting
            ' Loop counter shared by the domain copy, the slot build and the padding loop; each
            ' For sets it again.
            Dim intCnt As Integer = 0
            Dim strAuthType As String

            ' A dest passed in is filled in place, so any member not written below keeps its old
            ' value; with Nothing a fresh V70 object is created and, through ByRef, handed back to
            ' the caller as well.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.CAuthSetting()
            End If

            With dest
                'Editflagコピー
                .EditFlag = GetEditFlag(source.EditFlag)

                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V34 keeps these switches as strings; ChengeBoolean maps empty to False and
                    ' parses the rest.
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthMode
                With .AuthMode
                    ' The auth type is kept in a local so the slot build further down, nested
                    ' inside the ServerSetting block, can test it; only "Server" produces real
                    ' server entries.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    'ServerSetting
                    With .ServerSetting
                        Dim Index As Integer

                        'Functioinコピー
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Booleans in V34 and are copied without
                            ' conversion.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            '新しい値の設定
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

                        ' Server type and domain fields are copied as strings; the same source
                        ' ServerType also picks which entries the slot build adds below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ActiveDirectoryDomainInfoListコピー
                        .ActiveDirectoryDomainInfoList = New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The domain list was just replaced, so entries dest held before are
                        ' dropped. Each V34 domain entry goes through the two-argument
                        ' ConvertList, and passing Nothing makes it create a new V70 entry every
                        ' time.
                        For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next

                        ' Index is the next 1-based slot number to fill in
                        ' AuthenticationServerInfoList; it stays 1 when no real entry is added.
                        Index = 1
                        '新しいAuthenticationServerInfoListを作成
                        .AuthenticationServerInfoList = New DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        ' The list created just above drops any slots dest held. Real entries are
                        ' added only when the auth type is "Server" and the server type is one of
                        ' the three handled below; in every other case all slots are padded.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' Slot 1 is the primary entry built from the server setting
                                    ' itself, and the listed domains follow it.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    Index = 2
                                    For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Caps the extra domains at 19 so that, together with slot
                                        ' 1, the list holds at most 20 entries. For example, with
                                        ' 25 domains the first 19 are added, Index ends at 21, and
                                        ' the other 6 appear only in
                                        ' ActiveDirectoryDomainInfoList.
                                        If intCnt < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                            Index = Index + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS and NTLM add only the single entry from the server
                                    ' setting, so padding starts at slot 2.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    Index = 2
                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    Index = 2
                            End Select
                        End If

                        '不足分を追加
                        If Index <= 20 Then
                            For intCnt = Index To 20
                                Dim objInfo As New DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objInfo.Index = intCnt.ToString()
                                .AuthenticationServerInfoList.Add(objInfo)
                            Next
                        End If
                    End With
                End With
                'TrackMode
                .TrackMode.TrackType = source.TrackMode.TrackType

                'PublicUserSetting
                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields are copied as they
                    ' are, without conversion.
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

                    'Function
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        '設定値の変換
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax use ColorSend instead and always get a value: color sending
                        ' gives "All", otherwise "BlackOnly", and a disabled function gives "Off".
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
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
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

                    'TotalPrint
                    With .TotalPrint
                        ' Limits are copied as they are; only the on/off switches go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    'ColorSend
                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoをコピーする
        ''' </summary>
        ''' <param name="source">入力元オブジェクト(V34版)</param>
        ''' <param name="dest">出力先オブジェクト(V70版)</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Reuses a caller-supplied entry or creates one. Unlike the overload that builds a
            ' server slot, Entry is copied unchanged rather than converted to a Boolean.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CServerSettingクラスからCAuthenticationServerInfoクラスへ移す
        ''' </summary>
        ''' <param name="source">入力元オブジェクト(V34版)</param>
        ''' <returns>入力先オブジェクト(V70版)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds slot 1 from the server setting. Active Directory uses ActiveDirectoryDomain
            ' and NTLM uses NtlmDomain as both the server name and the domain, and both get Index
            ' "1" and IsEntryInfo True.
            Dim objInfo As New DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With objInfo

                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    ' For NDS only IsEntryInfo is set, so Index, ServerType and ServerName keep
                    ' the values a new entry starts with. For any server type not listed, the
                    ' entry is returned with no field set here.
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
            Return objInfo
        End Function

        Public Shared Function ConvertList(source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Entry goes through ChengeBoolean, so the empty-to-False rule applies here. Index
            ' comes from the source entry, not from the slot counter.
            Dim objInfo As New DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo() _
                                      With {.Index = source.Index, .IsEntryInfo = ChengeBoolean(source.Entry), _
                                            .ServerType = "ActiveDirectory", _
                                            .ServerName = source.ActiveDirectoryDomain _
                                           }
            ' Set after construction because a Visual Basic object initializer can only assign
            ' members of objInfo itself, not members of its ActiveDirectoryInfo.
            objInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            '削除以外はすべて登録されていることとする。。
            SetEditFlag(objInfo.EditFlag)
            Return objInfo
        End Function

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
