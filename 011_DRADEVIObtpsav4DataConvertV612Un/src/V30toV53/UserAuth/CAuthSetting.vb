' Converts V30 user-authentication settings into the V53 model, working through the common mode,
' the per-authentication mode with its server setting, the track mode and the public-user section
' in turn. Most text flags become Booleans through ChengeBoolean. The V53 string levels such as
' EnablePrint2 are derived from the V30 Boolean properties as "All", "BlackOnly" or "Off". The
' ConvertList overloads build the Active Directory domain list and the authentication server list,
' and ConvertItem always fills the server list out to 20 entries. SetEditFlag turns a generated
' server entry's Modified flag into Appended.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Common.CCommon

Namespace V30toV53.UserAuth
    ''' <summary>
    ''' Class CAuthSetting
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' データをCAuthSettingに変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) _
                                           As psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' dest is ByRef: when the caller passes Nothing, as DataDatatoV53 does, the new
            ' instance is returned and also written back to the caller's variable; an existing
            ' instance is overwritten field by field.
            If dest Is Nothing Then
                dest = New psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            ' Sections such as CommonMode, AuthMode, ServerSetting and PublicUserSetting are used
            ' as dest already holds them; only the two server-side lists are created in this
            ' method.
            With dest
                '構成情報.編集フラグ =   構成編集情報.編集フラグの判定
                .EditFlag = GetEditFlag(source.EditFlag)
                '構成情報.共通モード情報      =   構成編集情報.共通モード情報の判定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '構成情報.認証別モード設定情報    =   構成編集情報.認証別モード設定情報の判定
                With .AuthMode
                    ' AuthType is saved in a local so that the server-list code further down can
                    ' test it while the With target is ServerSetting; only the value "Server"
                    ' leads to real server entries.
                    Dim strDefultServer As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                    '構成情報.認証別モード設定情報.サーバー設定    =   構成編集情報.認証別モード設定情報.サーバー設定の判定
                    With .ServerSetting
                        '構成情報.認証別モード設定情報.サーバー設定.機能制限    =   構成編集情報.認証別モード設定情報.サーバー設定.機能制限の判定
                        With .FunctionLimit
                            ' The Is* Booleans come from the source's text fields, while the *2
                            ' levels below read the source's IsEnable* Boolean properties; at the
                            ' server level these are only ever "All" or "Off".
                            .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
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

                        '構成情報.認証別モード設定情報.サーバー設定.サーバー種別    =   構成編集情報.認証別モード設定情報.サーバー設定.サーバー種別の判定
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        '構成情報.認証別モード設定情報.サーバー設定.ActiveDirectoryドメイン名    =   構成編集情報.認証別モード設定情報.サーバー設定.ActiveDirectoryドメイン名の判定
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        '構成情報.認証別モード設定情報.サーバー設定.NTLMドメイン名    =   構成編集情報.認証別モード設定情報.サーバー設定.NTLMドメイン名の判定
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        '構成情報.認証別モード設定情報.サーバー設定.NDSツリー名    =   構成編集情報.認証別モード設定情報.サーバー設定.NDSツリー名の判定
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree

                        '構成情報.認証別モード設定情報.サーバー設定.NDSコンテキスト    =   構成編集情報.認証別モード設定情報.サーバー設定.NDSコンテキストの判定
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        '構成情報.認証別モード設定情報.サーバー設定.認証時にユーザーパスワード必要    =   構成編集情報.認証別モード設定情報.サーバー設定.認証時にユーザーパスワード必要の判定
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '構成情報.認証別モード設定情報.サーバー設定.デフォルトのActiveDirectoryのドメイン名    =   構成編集情報.認証別モード設定情報.サーバー設定.デフォルトのActiveDirectoryのドメイン名の判定
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '構成情報.認証別モード設定情報.サーバー設定.ActiveDirectoryドメイン情報リスト =構成編集情報.ActiveDirectoryドメイン情報リストの判定
                        .ActiveDirectoryDomainInfoList = New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The domain list is replaced on every call, so converting into an
                        ' existing dest drops its old entries rather than appending. Passing
                        ' Nothing selects the two-argument overload, which allocates a new V53
                        ' object for each item.
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next

                        ' intPoint is the next free slot number in the 20-slot server list; it
                        ' stays 1 when no real server entry is added.
                        Dim intPoint As Integer = 1

                        .AuthenticationServerInfoList = New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' When AuthType is not "Server", or the server type is none of the three
                        ' handled here, the list gets only placeholders with Index "1" to "20",
                        ' and DefaultServer is not assigned.
                        If strDefultServer = "Server" Then
                            Dim strServerType As String = source.AuthMode.ServerSetting.ServerType
                            If strServerType = "ActiveDirectory" Then

                                ' For Active Directory the default server is the configured
                                ' default domain name, whereas Nds and Ntlm point at slot "1";
                                ' slot 1 always holds the primary entry built from ServerSetting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain


                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                intPoint = 2
                                ' Domains fill slots 2 to 20, so only the first 19 (k = 0 to 18)
                                ' are taken and the rest are dropped. Example: 3 domains fill
                                ' slots 2 to 4 and leave intPoint at 5, so 16 placeholders follow;
                                ' 25 domains stop after 19 with intPoint at 21, so none follow.
                                For k As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    If k < 19 Then

                                        ' The one-argument domain overload keeps the source's
                                        ' Index, so these entries carry the V30 numbering rather
                                        ' than intPoint.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(k)))

                                        intPoint = intPoint + 1
                                    End If


                                Next
                            ElseIf strServerType = "Nds" Then
                                ' Nds and Ntlm each add a single entry in slot 1 and mark it as
                                ' the default, so placeholders start at slot 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intPoint = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                intPoint = 2
                            End If

                        End If

                        ' intPoint reaches 21 only after 19 domain entries; by then the list
                        ' already holds 20 entries and this block is skipped.
                        If intPoint <= 20 Then
                            For k As Integer = intPoint To 20
                                ' Each placeholder is a new default entry whose only assigned
                                ' field is its Index text, taken from the counter.
                                Dim objCAuthenticationServerInfo As New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objCAuthenticationServerInfo.Index = k.ToString()

                                .AuthenticationServerInfoList.Add(objCAuthenticationServerInfo)
                            Next
                        End If

                    End With
                End With
                '構成情報.トラックモード設定情報    =   構成編集情報.トラックモード設定情報の判定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                '構成情報.公用使用設定    =   構成編集情報.公用使用設定の判定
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

                    '機能制限
                    With .FunctionLimit
                        ' As at the server level, the Is* Booleans come from text, but the *2
                        ' levels read the source's Boolean properties together with its colour
                        ' settings.
                        .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax send and scan both depend on ColorSend.IsSend: enabled with colour
                        ' sending gives "All", enabled without it gives "BlackOnly", and disabled
                        ' gives "Off". Both are derived the same way whatever IsMonochrome says.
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

                        ' On a colour device, copy, print and print-send are graded by the print
                        ' flags: if colour printing is allowed the level is "All", otherwise if
                        ' black-and-white printing is allowed it is "BlackOnly". If the function
                        ' is enabled but neither print flag is set, no branch assigns, and the
                        ' field keeps the value dest already held. Example: copy enabled,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give EnableCopy2
                        ' "BlackOnly".
                        If Not (IsMonochrome) Then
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
                            ' On a monochrome device there is no colour grade, so the same example
                            ' gives "All", and each of these three levels is only "All" or "Off".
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
                    End With


                    ' The order relative to the *2 derivation does not matter, because that
                    ' derivation read the source's IsPrint and IsSend properties, not these
                    ' destination fields. Limits are copied unchanged, and only the on/off text
                    ' goes through ChengeBoolean.
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    .BwPrint.IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .BwPrint.IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit

                    .ColorPrint.IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .ColorPrint.IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit

                    .ColorSend.IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Copies one domain entry into the V53 domain-list type, allocating dest when Nothing is
        ''' passed. Index, Entry and the domain name are assigned without conversion.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the slot-1 entry from the server setting. ServerName and the type-specific info
        ''' come from the field matching ServerType: the Active Directory domain, the NDS tree and
        ''' context, or the NTLM domain.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
                                           As psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                ' For any other ServerType no case matches and a default entry is returned;
                ' ConvertItem calls this only in its ActiveDirectory, Nds and Ntlm branches.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is passed ByRef; even if it is a property, Visual Basic writes
                        ' the changed value back after the call.
                        SetEditFlag(dest.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree

                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(dest.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain

                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(dest.EditFlag)
                End Select

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Turns one domain entry into a server-list entry for slots 2 to 20, converting Entry into
        ''' the Boolean IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                .Index = source.Index
                ' Entry goes through ChengeBoolean, so empty text becomes False.
                .IsEntryInfo = ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(dest.EditFlag)
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Only Modified is rewritten, to Appended; every other value, Registered and NotRegistered
        ''' included, is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
