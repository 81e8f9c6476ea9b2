' Converts V322 user-authentication settings into the V53 AuthSetting. ConvertItem walks the
' source section by section and turns string flags into Booleans through the imported CCommon
' helpers. It also derives the "All"/"BlackOnly"/"Off" function-limit strings and builds an
' authentication server list of exactly 20 slots when the primary entry and at most 19 domain
' entries are added. The ConvertList overloads produce the domain entries and server entries that
' ConvertItem adds. SetEditFlag turns a Deleted flag on a new server entry into Registered.
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V322toV53.Common.CCommon

Namespace V322toV53.UserAuth
    ''' <summary>
    ''' AuthSettingクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' UserAuthコンテナを移し変える
        ''' </summary>
        ''' <param name="source">CAuthSettingコンテナ最新</param>
        ''' <param name="dest">CAuthSettingコンテナデータ</param>
        ''' <returns>CAuthSettingコンテナ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

            ' Holds the next 1-based slot number of the server list. Every slot from this number
            ' up to 20 is filled with a blank entry near the end of the method.
            Dim AuthenticationServerIndex As Integer
            Dim iLoop1 As Integer = 0
            ' Because dest is ByRef, a newly created setting reaches the caller's variable. An
            ' existing dest is overwritten in place and returned as the same object.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CAuthSetting()

            '一般設定情報
            With dest
                '編集フラグ
                .EditFlag = GetEditFlag(source.EditFlag)


                ' CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' These source flags are strings, so an empty value becomes False instead of
                    ' failing in CBool.
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' AuthMode
                Dim lstrAuthenticationtype As String
                With .AuthMode
                    ' The auth type is kept in a local so the server-list branch further down can
                    ' decide whether to add server entries.
                    lstrAuthenticationtype = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' ServerSetting
                    With .ServerSetting
                        ' FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two source fields are already Booleans and are copied
                            ' directly, unlike the string flags above.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The "2" fields are derived from the source's Boolean Is* properties,
                            ' not from the string fields converted above. True gives "All" and
                            ' anything else gives "Off", so server mode never produces
                            ' "BlackOnly".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then .EnableCopy2 = "All" Else .EnableCopy2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then .EnableScan2 = "All" Else .EnableScan2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then .EnableFaxSend2 = "All" Else .EnableFaxSend2 = "Off"
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then .EnablePrint2 = "All" Else .EnablePrint2 = "Off"
                        End With

                        ' その他
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every source domain entry is copied into the V53 domain list with no
                        ' cap. Passing Nothing makes ConvertList create a new object for each one.
                        ' An empty list runs zero times (0 To -1).
                        For iLoop1 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop1), Nothing))
                        Next

                        ' Starts at 1 so that, when no server entry is added below, blank entries
                        ' fill slots 1 through 20.
                        AuthenticationServerIndex = 1

                        ' 標準機ユーザの情報
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList


                        ' Server entries are added only when the source auth type is "Server". A
                        ' server type outside the three cases adds nothing and leaves the index at
                        ' 1.
                        If lstrAuthenticationtype = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType

                                ' The primary domain goes into slot 1, then at most 19 domain
                                ' entries (iLoop1 0 to 18) follow, so the list holds at most 20.
                                ' Example: 3 domains leave the index at 5, and slots 5–20 are
                                ' padded; 25 domains leave it at 21, and no padding is added.
                                ' Domain entries keep their own source Index, not the slot
                                ' counter.
                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    AuthenticationServerIndex = 2

                                    For iLoop1 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If iLoop1 < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop1)))
                                            AuthenticationServerIndex = AuthenticationServerIndex + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' NDS and NTLM each have a single server, stored in slot 1
                                    ' with DefaultServer "1"; padding then fills slots 2 to 20.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    AuthenticationServerIndex = 2

                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    AuthenticationServerIndex = 2

                            End Select
                        End If

                        Dim ConstDefault As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' The padding entries are otherwise blank and carry only their slot number
                        ' as a string Index. When the index has reached 21, no entry is added.
                        If AuthenticationServerIndex <= 20 Then
                            For iLoop1 = AuthenticationServerIndex To 20
                                ConstDefault = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ConstDefault.Index = iLoop1.ToString
                                .AuthenticationServerInfoList.Add(ConstDefault)
                            Next
                        End If

                    End With

                End With

                ' TrackMode
                With .TrackMode
                    ' TrackMode and the plain public-user fields below are copied without
                    ' conversion.
                    .TrackType = source.TrackMode.TrackType
                End With

                ' PublicUserSetting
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

                    ' TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' Limit values are copied as they are; only the LimitOn, Print and Send
                        ' strings go through ChengeBoolean, so an empty value becomes False.
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' BwPrint
                    With .BwPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' ColorPrint
                    With .ColorPrint
                        .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' ColorSend
                    With .ColorSend
                        .IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With


                    ' FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Already Boolean in the source, so copied directly.
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' PrintSend
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Scan depends on colour sending, not printing. When scanning is
                            ' enabled, the value is always set: "All" with colour send, otherwise
                            ' "BlackOnly".
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy uses the print flags, like Print. An enabled copy with neither
                            ' print flag True leaves EnableCopy2 unassigned.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' FaxSend
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            ' FaxSend follows the Scan rule: enabled gives "All" with colour send
                            ' and "BlackOnly" without it.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                End With
            End With

            ' Returns the same object that dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Set(List)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies the domain entry field for field. Entry stays a string here, whereas the
            ' server-info overload below turns it into a Boolean.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function


        ''' <summary>
        ''' 認証サーバ情報Collectionへの変換処理
        ''' </summary>
        ''' <param name="source">変更元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks>Ver3.0</remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the slot-1 entry from the primary server setting. ServerName is taken from
            ' the field that matches the server type. An unrecognised ServerType returns a blank
            ' entry with no Index.
            Dim Enteroty As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With Enteroty
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag property ByRef copies its value in and writes the
                        ' result back, so a Deleted default becomes Registered.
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
            Return Enteroty
        End Function

        ''' <summary>
        ''' 認証サーバ情報Collectionへの変換処理
        ''' </summary>
        ''' <param name="source">変更元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim Enteroty As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With Enteroty
                ' The source Index string is kept as is. Entry goes through ChengeBoolean, so an
                ' empty Entry gives an inactive entry (False).
                .Index = source.Index
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return Enteroty
        End Function

        ''' <summary>
        ''' CAuthenticationServerInfoコンテナの編集フラグ設定処理
        ''' </summary>
        ''' <param name="enmEditFlag">変換前編集フラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is changed, to Registered; every other flag is left as it was.
            Select Case enmEditFlag

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted  '変換前：削除

                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered '変換後：完了

            End Select
        End Sub

    End Class

End Namespace
