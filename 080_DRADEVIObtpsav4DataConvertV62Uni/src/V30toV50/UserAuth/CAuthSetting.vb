' Converts a V30 user-authentication settings object into its V50 counterpart. ConvertItem copies
' the common, authentication, tracking and public-user settings field by field. It passes source
' flag values through CCommon.ChengeBoolean to fill the V50 Is* booleans, and it derives the V50
' string function limits All, BlackOnly and Off. For server authentication it builds a 20-slot
' authentication server list from three parts: a local entry from one ConvertList overload, Active
' Directory domain entries from another, and empty numbered placeholders. Those two overloads pass
' each entry's edit flag through SetEditFlag, which turns Deleted into Modified.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.Common

Namespace V30toV50.UserAuth
    ''' <summary>認証設定クラス（共通）</summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証共通設定クラス
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks>(1.50)変換先にEditFlagを追加</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting) As DataObjectV50.Device.UserAuth.CAuthSetting

            '作成変数の宣言
            Dim strAuthType As String
            ' intIndex is shared by the domain-copy loop, the domain-to-server loop and the
            ' placeholder loop; each For header resets it, so no value carries over between them.
            Dim intIndex As Integer
            Dim authenticationServerInfo As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo


            ' When the caller passes Nothing, a new V50 object is created and, because dest is
            ' ByRef, also assigned back to the caller's variable; otherwise the existing object's
            ' fields are overwritten in place and the same instance is returned.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting
            End If

            With dest

                '・削除フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '共通項目
                With .CommonMode
                    ' LimitAction is copied as is, while the two no-auth flags are converted into
                    ' V50 booleans.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証設定
                With .AuthMode
                    ' AuthTypeの転記が先
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    ' The list, public-user and box-admin flags become booleans through
                    ' ChengeBoolean; AssignedAuthUser is copied unchanged.
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        '機能制限
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The *2 string limits are read from the source's boolean IsEnable*
                            ' properties, not from the EnableX values converted just above. Here
                            ' they can only be All or Off, unlike the public-user block below,
                            ' which can also give BlackOnly. EnableBox has no *2 counterpart.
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType                                        'サーバー種別
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced rather than appended to, so entries already
                        ' held by an existing dest are dropped. Passing Nothing as dest makes
                        ' ConvertList create a fresh V50 object for each source domain.
                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex), Nothing))
                        Next

                        '認証サーバー設定
                        Dim intCount As Integer = 1
                        ' intCount is the next server slot number to fill. It stays 1 when nothing
                        ' is added, becomes 2 after the local entry, and grows by one per domain
                        ' entry. This list is also replaced, not merged.
                        .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' strAuthType was taken before the AuthMode copy. Any auth type other than
                        ' Server adds no real entries, so the placeholder loop fills all 20 slots
                        ' numbered 1 to 20.
                        If strAuthType = "Server" Then
                            Dim strServerType As String
                            strServerType = source.AuthMode.ServerSetting.ServerType
                            '追加処理
                            If strServerType = "ActiveDirectory" Then
                                ' DefaultServerにActiveDirectoryDomainが設定されている場合はIndex=1に設定する
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                '（１）認証サーバー設定（ローカル）
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' The local entry built from the server setting takes slot 1, so
                                ' numbering continues at 2.
                                intCount = 2
                                '（２）認証サーバー設定（ドメインリスト）
                                For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains (intIndex 0 to 18) are added, so
                                    ' that together with the local entry the list holds at most 20
                                    ' entries; later domains are skipped. The added entries keep
                                    ' the source's own Index values, and intCount only counts
                                    ' them. Example: 3 domains leave intCount at 5, while 25
                                    ' domains stop at intCount 21.
                                    If intIndex < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                        intCount = intCount + 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                ' ConvertList(CServerSetting) gives the local Nds or Ntlm entry
                                ' Index "1", so DefaultServer refers to that slot; for Active
                                ' Directory, DefaultServer holds the default domain name instead.
                                .DefaultServer = "1"
                                '（１）認証サーバー設定（ローカル）
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCount = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                '（１）認証サーバー設定（ローカル）
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intCount = 2
                            End If
                        End If
                        ' Pads the list with empty entries numbered from intCount to 20. Example:
                        ' Active Directory with 3 domains pads 5 to 20, which is 16 entries for 20
                        ' in all. Nds or Ntlm pads 2 to 20. After 19 domains intCount is 21, so no
                        ' padding is added. A Server auth type with an unrecognised server type
                        ' leaves intCount at 1 and gets 20 placeholders.
                        If intCount <= 20 Then
                            For intIndex = intCount To 20
                                authenticationServerInfo = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Index is stored as a string, matching the "1" the local entry
                                ' receives in ConvertList.
                                authenticationServerInfo.Index = intIndex.ToString()
                                .AuthenticationServerInfoList.Add(authenticationServerInfo)
                            Next intIndex
                        End If

                    End With

                End With

                'トラック認証
                With .TrackMode
                    ' Only the track type is carried over for tracking.
                    .TrackType = source.TrackMode.TrackType
                End With

                'パブリック設定
                With .PublicUserSetting
                    ' Public-user identity, password and tracking fields are copied unchanged;
                    ' only the flag values below are converted.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .FunctionLimit.IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .FunctionLimit.IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .FunctionLimit.IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .FunctionLimit.IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .FunctionLimit.IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .FunctionLimit.IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' Print, print-send and copy read the source's colour and black-and-white
                    ' print booleans. If colour printing is allowed the result is All; otherwise,
                    ' if black-and-white printing is allowed, it is BlackOnly. If the function is
                    ' enabled but neither print flag is set, the field is not assigned and keeps
                    ' whatever value dest already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        'プリント
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .FunctionLimit.EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .FunctionLimit.EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        'プリント
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .FunctionLimit.EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .FunctionLimit.EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send depend only on ColorSend.IsSend, so an enabled function is
                    ' always at least BlackOnly and every path assigns the field.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        'スキャン
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .FunctionLimit.EnableScan2 = "All"
                        Else
                            .FunctionLimit.EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnableScan2 = "Off"
                    End If
                    ' Copy uses the print flags, not the send flags, so it follows the same
                    ' All/BlackOnly rule as print.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        'コピー
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .FunctionLimit.EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .FunctionLimit.EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnableCopy2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        'FAX送信
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .FunctionLimit.EnableFaxSend2 = "All"
                        Else
                            .FunctionLimit.EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .FunctionLimit.EnableFaxSend2 = "Off"
                    End If

                    ' Each counter keeps its numeric Limit unchanged, while its on/off flags are
                    ' converted into V50 booleans.
                    With .TotalPrint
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
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With

            ' The returned object is the same instance now held in the caller's dest variable.
            Return dest

        End Function

        ''' <summary>
        ''' 認証サーバー設定⇒(ローカル)
        ''' 認証サーバー設定（ドメインリスト）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The ByRef pattern here matches ConvertItem, which always passes Nothing, so every
            ' domain gets a new object.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index and Entry are copied as given; here Entry is not converted to a boolean,
                ' and SetEditFlag is not applied.
                .Index = source.Index
                .Entry = source.Entry

                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 認証サーバー設定⇒(ローカル)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the local entry for slot 1. ServerName takes the value that identifies the
            ' server for each type: the Active Directory domain, the NDS tree or the NTLM domain.
            Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' A ServerType that matches no case returns an entry that has only its constructor
                ' defaults. ConvertItem calls this overload only for the three types listed.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag takes its argument ByRef, so the adjusted value is written
                        ' back to the entry's EditFlag.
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
        ''' 認証サーバー設定（ドメインリスト）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one domain-list entry. Its Index comes from the source, Entry becomes
            ' IsEntryInfo, the server type is always ActiveDirectory, and the domain name serves
            ' as both ServerName and the Active Directory domain.
            Dim dest As New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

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

        ''' <summary>
        ''' [4]⇒[1]
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            ' Only Deleted is changed, to Modified; every other value passes through unchanged.
            Select Case enmEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub

    End Class
End Namespace
