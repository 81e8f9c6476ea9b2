' Converts a version 3.2.2 user authentication setting object into its version 4.2.1 counterpart,
' field by field. ConvertItem is the entry point: it fills the destination's common mode,
' authentication mode, track mode and public user sections from the source. It calls the
' ConvertList overloads to turn Active Directory domain entries and the flat server setting into
' version 4.2.1 list items. When the source authentication type is "Server", the authentication
' server list gets a primary entry first, and the list is then padded with blank numbered entries
' up to index "20". Entries built by the ConvertList overloads that return
' CAuthenticationServerInfo pass their edit flag through SetEditFlag, which turns Registered into
' Modified.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V322toV421.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth

Namespace V322toV421.UserAuth

    '-----------------------------------------------------------------------------
    ' ★ Class Member ★
    '-----------------------------------------------------------------------------
    Public Class CAuthSetting

        '-----------------------------------------------------------------------------
        ' ★ Public Class Method ★
        '-----------------------------------------------------------------------------
#Region "Public Class Method"

        ''' <summary>CAuthSetteingをCAuthSetteingに変換する</summary>
        ''' <param name="source">CAuthSettein</param>
        ''' <param name="dest">nothing</param>
        ''' <returns>CAuthSetteing</returns>
        Public Overloads Shared Function ConvertItem _
                                         (ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                          ByRef dest As DataObjectV421.Device.UserAuth.CAuthSetting) As DataObjectV421.Device.UserAuth.CAuthSetting

            ' intCnt is the counter for the domain copy, the server list fill and the padding
            ' loop; each For resets it, so no value carries from one loop to the next.
            Dim intCnt As Integer = 0

            '出力オブジェクトが空の場合実態を生成する
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.CAuthSetting()

            '属性情報
            With dest
                '編集フラグ
                .EditFlag = GetEditFlag(source.EditFlag)

                '共通設定
                With .CommonMode
                    ' source and every nested section read from it (CommonMode, AuthMode,
                    ' ServerSetting, FunctionLimit, TrackMode, PublicUserSetting and its limit
                    ' blocks) are dereferenced without checks, so any of them being Nothing raises
                    ' a NullReferenceException. On dest, only dest itself and the two server lists
                    ' are created here; the nested sections are used as the destination object
                    ' already provides them.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証動作モード
                Dim strType As String
                With .AuthMode
                    ' The authentication type is kept in strType so the server list step further
                    ' down, deep inside the nested With blocks, can test it; only the string
                    ' "Server" leads to populated server entries.
                    strType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        '機能制限
                        With .FunctionLimit
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two limits are assigned straight across, while the other
                            ' function limits in this block go through ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With
                        '共通部分の情報
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' Domain, tree and context fields for all three server types are copied
                        ' whatever ServerType is, so fields unused by the chosen type still carry
                        ' over as they are.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        'ServerSetting旧仕様によるデフォルトサーバ登録情報
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ADドメイン情報に変換
                        .ActiveDirectoryDomainInfoList = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The Active Directory domain list is always replaced by a new list and
                        ' refilled, so entries already in a reused dest are dropped, and an empty
                        ' source list leaves it empty. Each item comes from the two-argument
                        ' ConvertList with Nothing, so every item is a new object.
                        For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add( _
                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt), Nothing))
                        Next

                        '使用する認証サーバ情報に変換
                        Dim i As Integer = 1
                        ' The server list is likewise recreated on each call, then filled by the
                        ' Select below and by the padding step. i holds the index of the next free
                        ' slot; it starts at 1, meaning nothing has been added yet.
                        .AuthenticationServerInfoList = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList()
                        If strType = "Server" Then
                            Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                            Select Case strServerType
                                ' For Active Directory, the default server is the source's default
                                ' domain, slot "1" is the primary entry built from ServerSetting,
                                ' and source domain entries follow it; i ends at 2 plus the number
                                ' of domains added.
                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                                    For intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domain entries (intCnt 0 to 18) are
                                        ' taken, so together with the primary the list holds at
                                        ' most 20 server entries. Example: 25 domains give 19
                                        ' added and i = 21, which skips the padding; 3 domains
                                        ' give i = 5 and blanks "5" through "20". Added entries
                                        ' keep the source Index rather than i.
                                        If intCnt < 19 Then
                                            .AuthenticationServerInfoList.Add( _
                                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intCnt)))
                                            i += 1
                                        End If
                                    Next
                                ' Nds and Ntlm each get one primary entry at "1", and
                                ' DefaultServer is set to that same "1". Any other ServerType adds
                                ' nothing and leaves DefaultServer as it was, so i stays 1 and
                                ' only blanks follow.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    i = 2
                            End Select
                        End If
                        ' Pads the list with blank entries numbered from i through "20" so later
                        ' slots exist. Example: Nds gives the primary at "1", then blanks "2" to
                        ' "20", twenty entries in all. Padding runs only while i is at most 20. With
                        ' no server auth, i stays 1 and all twenty slots are blank.
                        If i <= 20 Then
                            Dim authenticationServerInfo As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' Blank entries get only their Index; their other members keep what
                            ' the constructor gives them, and SetEditFlag is not applied to them.
                            For intCnt = i To 20
                                authenticationServerInfo = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                authenticationServerInfo.Index = intCnt.ToString()
                                .AuthenticationServerInfoList.Add(authenticationServerInfo)
                            Next
                        End If
                    End With
                End With

                'トラック数動作モード
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUser権限の登録設定
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    ' Password and OverWritePassword are copied unchanged; no conversion is
                    ' applied to either.
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .FunctionLimit
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' As with the server function limits, these two are assigned directly,
                        ' while the other six flags here go through ChengeBoolean.
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    ' In TotalPrint, BwPrint and ColorPrint alike, the Limit values are copied as
                    ' they are, while the on/off and print flags go through ChengeBoolean.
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

            ' dest is both returned and, being ByRef, written back to the caller's variable, so a
            ' Nothing passed in is replaced by the new object in both places.
            Return dest
        End Function

        ''' <summary>サーバープライオティ情報の登録サーバー情報に変換</summary>
        ''' <param name="source">CAuthSetteing</param>
        ''' <param name="dest">nothing</param>
        ''' <returns>CAuthSetteing</returns>
        Public Overloads Shared Function ConvertList _
                                         (ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                          ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            '出力オブジェクトが空の場合実態を生成
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            ' Index, Entry and the domain are copied unchanged. Unlike the single-argument
            ' overload, Entry is not passed through ChengeBoolean here, and no edit flag is
            ' touched. A dest passed in is overwritten in place and also returned.
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
        ''' <summary>認証サーバへの参照要求に設定された情報に変換</summary>
        ''' <param name="source">CAuthSetteing</param>
        ''' <returns>CAuthSetteing</returns>
        Public Overloads Shared Function ConvertList _
                                         (ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the primary authentication server entry from the flat server setting. A new
            ' object is returned on every call; for a ServerType other than the three cases below,
            ' no member is set and it comes back with constructor defaults only.
            Dim authenticationServerInfo As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With authenticationServerInfo
                ' Each case fixes Index "1" and IsEntryInfo True. ServerName is taken from the
                ' field that identifies the server for that type (Active Directory domain, Nds
                ' tree or Ntlm domain), and the same value is also stored in that type's info
                ' block.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag takes its argument ByRef; VB passes a property by copying it
                        ' in and writing the result back, so a Registered value on this entry
                        ' becomes Modified.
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

            Return authenticationServerInfo
        End Function
        ''' <summary>サーバープライオティ情報の認証サーバへの参照要求に設定された情報に変換</summary>
        ''' <param name="source">CAuthSetteing</param>
        ''' <returns>CAuthSetteing</returns>
        Public Overloads Shared Function ConvertList _
                                         (ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one source domain entry into an Active Directory server entry for the
            ' authentication server list. Index and domain come from the source, ServerType is
            ' fixed to "ActiveDirectory", and a new object is returned on every call.
            Dim authenticationServerInfo As DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With authenticationServerInfo
                .Index = source.Index
                ' Here Entry goes through ChengeBoolean into IsEntryInfo, whereas the two-argument
                ' overload copies Entry as it is.
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return authenticationServerInfo
        End Function

#End Region

        '-----------------------------------------------------------------------------
        ' ★ Private Class Method ★
        '-----------------------------------------------------------------------------
#Region "Private Class Method"
        ''' <summary>
        ''' エディットフラグが「Synchronize」の場合、「Update」にする
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
            ' Only Registered is changed, to Modified; every other flag value leaves the argument
            ' as it was. Callers must pass a variable or a writable property so the change can be
            ' stored.
            Select Case enmEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
#End Region

    End Class

End Namespace
