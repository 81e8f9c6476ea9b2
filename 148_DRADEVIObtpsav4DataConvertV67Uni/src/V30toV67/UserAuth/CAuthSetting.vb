' Converts V30 user-authentication settings into the V67 model. ConvertItem copies the common,
' authentication, track and public-user sections and turns textual flags into Booleans through
' CCommon.ChengeBoolean. It derives the newer string-valued function limits ("All", "BlackOnly",
' "Off") from the source's Boolean flags, its colour options and the monochrome switch. For server
' authentication it uses the ConvertList overloads to rebuild the authentication server list as a
' twenty-slot table: first an entry made from the server setting itself, then Active Directory
' domain entries, then blank padding. SetEditFlag is applied to every real server entry built.
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace V30toV67.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest (created when Nothing, in which case the ByRef variable then refers to it)
        ''' and returns that same object. The source and every nested section it reads must be
        ''' non-Nothing, and so must the nested objects on dest that the With blocks write into.
        ''' </summary>
        Public Shared Function ConvertItem(source As Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV67.Device.UserAuth.CAuthSetting, IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CAuthSetting

            Dim strTemp As String
            Dim i As Integer

            'dest Nothing チェック
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.CAuthSetting
            ' アイテムコピー
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' strTemp keeps the source authentication type so that the server list further
                    ' down is filled with real entries only when it equals "Server".
                    strTemp = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' サーバ設定レコードセット (Beginning)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            'バグ修正 Start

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

                            'バグ修正 End

                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' ActiveDirectoryドメイン情報リスト
                        .ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every source domain record is copied into a new list, which replaces any
                        ' list dest already held. The source list must be non-Nothing because its
                        ' Count is read directly.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList( _
                                source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next i

                        ' 認証先サーバ一覧 (Unity DeviceBody Format: 20items)
                        Dim iIndex As Integer = 1

                        ' 認証先サーバ一覧 (Beginning)
                        .AuthenticationServerInfoList = New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' iIndex is the first slot number left for padding and stays 1 unless a
                        ' server type below adds the leading entry. For any other AuthType, or any
                        ' ServerType other than the three handled, the list therefore ends up as
                        ' twenty blank slots numbered 1 to 20.
                        If strTemp = "Server" Then
                            Dim strTempServerType As String = _
                                source.AuthMode.ServerSetting.ServerType
                            ' For Active Directory, slot 1 comes from the server setting's own
                            ' domain and the default server is the configured default domain. The
                            ' domain list then fills the slots that follow.
                            If (strTempServerType = "ActiveDirectory") Then

                                ' デフォルトサーバ
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' エントリー情報(末端フォーマット)
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList( _
                                    source.AuthMode.ServerSetting))

                                ' エントリー情報(先頭にActiveDirectoy/末端にNdsかNtlmなドメインが登録されている場合)
                                iIndex = 2

                                ' ActiveDirectoryドメイン情報リスト

                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domains are added, so the leading entry plus
                                    ' domains never exceeds 20. Example: 3 domains leave iIndex at
                                    ' 5, and padding fills slots 5 to 20 for 20 entries in all.
                                    ' With 25 domains only 19 are added, iIndex ends at 21, and no
                                    ' padding follows.
                                    If (i < 19) Then
                                        .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList( _
                                            source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        iIndex = iIndex + 1
                                    End If
                                Next i

                            ElseIf (strTempServerType = "Nds") Then

                                ' デフォルトサーバ
                                .DefaultServer = "1"

                                ' エントリー情報(末端フォーマット)
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList( _
                                    source.AuthMode.ServerSetting))
                                ' After the single leading entry, padding begins at slot 2, so 1
                                ' entry plus 19 blank slots make 20. The Ntlm branch below does
                                ' the same.
                                iIndex = 2

                            ElseIf (strTempServerType = "Ntlm") Then

                                ' デフォルトサーバ
                                .DefaultServer = "1"

                                ' エントリー情報(末端フォーマット)
                                .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList( _
                                    source.AuthMode.ServerSetting))
                                iIndex = 2
                            End If
                        End If

                        ' 残りスロット (20 indexまで登録)
                        Dim infoTemp As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

                        ' Blank entries carry only their slot number as text. When iIndex is
                        ' already 21, this guard skips padding entirely.
                        If (iIndex <= 20) Then
                            For i = iIndex To 20
                                infoTemp = New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                infoTemp.Index = (i).ToString
                                .AuthenticationServerInfoList.Add(infoTemp)
                            Next i
                        End If

                    End With

                End With
                ' トラック認証モードコピー
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                'パブリックユーザー設定コピー
                With .PublicUserSetting
                    ' Public user identity fields, the password included, are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    ' ファンクション・リミット
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        'バグ修正 Start
                        'FAX送信
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On colour devices, print, print-send and copy become "All" when colour
                        ' printing is allowed, "BlackOnly" when only black-and-white printing is,
                        ' and "Off" when the function is disabled. Example: print enabled,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly". If
                        ' the function is enabled but neither print flag is set, the field is not
                        ' assigned and keeps what dest already held.
                        If Not IsMonochrome Then
                            'カラー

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

                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                If source.PublicUserSetting.ColorPrint.IsPrint Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                        Else
                            'モノクロ
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If

                        'バグ修正 End
                    End With
                    'トータルプリント枚数
                    With .TotalPrint
                        ' Limits are copied as given; only the on/off switches pass through
                        ' ChengeBoolean, so an empty switch string becomes False.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    ' モノクロ印刷
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' カラー印刷
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' カラー送信
                    With .ColorSend
                        ' This converted IsSend is written to dest. The earlier fax and scan
                        ' decisions read the source's own IsSend, so they do not depend on this
                        ' step running first.
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With


            End With
            Return dest

        End Function

        ''' <summary>
        ''' Copies an Active Directory domain record field for field into dest, creating dest when
        ''' Nothing. Index and Entry stay strings here, unlike the server-list overload below, which
        ''' parses Entry.
        ''' </summary>
        Public Shared Function ConvertList(source As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                 ) As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' dest Nothing チェック
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' アイテムコピー
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the leading server-list entry according to the server setting's type.
        ''' ActiveDirectory and Ntlm produce an entry at slot "1" named after their domain; their
        ''' nested ActiveDirectoryInfo or NtlmInfo must already exist, since its members are written
        ''' directly. Nds only marks the entry as holding no entry information and leaves Index,
        ''' name and type unset. Any other type returns an entry with nothing assigned here.
        ''' </summary>
        Public Shared Function ConvertList(source As Device.UserAuth.Parameter.CServerSetting _
                                 ) As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim retData As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' アイテムコピー
            With retData
                Dim strTempServerType As String = _
                    source.ServerType

                If (strTempServerType = "ActiveDirectory") Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)

                ElseIf (strTempServerType = "Nds") Then
                    .IsEntryInfo = False
                    SetEditFlag(.EditFlag)
                ElseIf (strTempServerType = "Ntlm") Then
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)
                End If
            End With

            Return retData

        End Function

        ''' <summary>
        ''' Turns one Active Directory domain record into a server-list entry that keeps the
        ''' record's own Index. An empty or missing Entry string gives IsEntryInfo False, and text
        ''' that CBool cannot parse throws.
        ''' </summary>
        Public Shared Function ConvertList(source As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                                ) As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim retData As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' アイテムコピー
            With retData
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return retData

        End Function
        ''' <summary>
        ''' Only a Registered flag matches the single case, which writes Registered back. Any other
        ''' value passed by reference is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class

End Namespace
