' Converts a V30 authentication setting into a V53 one and supplies the element converters it
' needs. ConvertItem walks the V30 object section by section. It turns string flags into Booleans
' through CCommon.ChengeBoolean and derives the "All", "BlackOnly" or "Off" function-limit values.
' It also rebuilds two lists: the domain list, through the domain-to-domain ConvertList overload,
' and a 20-slot authentication server list, through the other two ConvertList overloads plus blank
' padding. Overloads are chosen by argument type and count. The two server-entry overloads mark
' their new entries through SetEditFlag, which turns Registered into Appended.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Common

Namespace V30toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>認証設定(V30→V53)</summary>
        ''' <param name="source">認証設定(V30)</param>
        ''' <param name="dest">認証設定(V53)</param>
        ''' <returns>認証設定(V53)</returns>
        Public Overloads Shared Function ConvertItem( _
                        ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, _
                        ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, _
                        ByVal IsMonochrome As Boolean) _
                  As DataObjectV53.Device.UserAuth.CAuthSetting

            ' This one counter is reused by the domain-list copy, the Active Directory server loop
            ' and the padding loop; each For resets it.
            Dim nCounter As Integer = 0

            ' dest is ByRef, so when the caller passes Nothing, as DataDatatoV53 does, the new
            ' object is returned and also written back to the caller's variable. source is not
            ' null-checked; it and every section read below must be present.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' The nested With blocks write into the sub-objects dest already holds; they are
                ' not replaced here.
                With .CommonMode    'V51設定
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Holds the V30 authentication type for the server-list decision further down;
                ' only the value "Server" leads to real server entries.
                Dim strWorkAuthType As String

                With .AuthMode  'V51設定
                    '認証方式
                    strWorkAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        '制限機能
                        With .FunctionLimit
                            ' The Is* flags come from the V30 string fields. An empty or Nothing
                            ' string gives False, while a string CBool cannot parse throws.
                            .IsEnablePrint = CCommon.ChengeBoolean( _
                                          source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean( _
                                           source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean( _
                                            source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean( _
                                          source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean( _
                                          source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean( _
                                          source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The *2 values here read the V30 Boolean properties, not the strings
                            ' above, and can only be "All" or "Off". Unlike the public user block,
                            ' neither colour settings nor IsMonochrome affect them, and EnableBox
                            ' has no *2 counterpart.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If


                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With

                        ' These server parameters are plain copies. The per-type server entry
                        ' built below reads the same V30 fields again.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'V30ドメイン設定情報 ⇒ V53ドメイン設定情報
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' One V53 domain entry is made per V30 entry, in order and with no cap.
                        ' Passing Nothing as dest selects the domain-to-domain overload and makes
                        ' it create each element. An empty source list leaves the new list empty,
                        ' but the source list itself must not be Nothing.
                        For nCounter = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList( _
                                    source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(nCounter), Nothing))
                        Next

                        'V30サーバー設定情報 ⇒ V53サーバー設定情報
                        Dim objAuthListCount As Integer = 1

                        ' objAuthListCount is the next free slot number and starts at 1. Each
                        ' added entry moves it on, and the padding step later fills from it up to
                        ' 20.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        'オブジェクト認証 追加
                        If strWorkAuthType = "Server" Then
                            ' Only "ActiveDirectory", "Nds" and "Ntlm" are handled, by exact
                            ' match. Any other server type, or an AuthType other than "Server",
                            ' adds nothing and leaves DefaultServer unchanged, so padding creates
                            ' 20 blank entries numbered 1 to 20.
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    'ドメイン設定情報の１番目にデフォルト設定されている要素を追加
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    ' Slot 1 is the entry built from the current domain in
                                    ' ServerSetting, with Index "1". Here the default server is
                                    ' the stored default domain name, not a slot number as for Nds
                                    ' and Ntlm.
                                    objAuthListCount = 2

                                    'ドメイン設定情報の2番目以降に世代管理されているデータを追加
                                    'MFPのサーバー設定情報の上限は20件なので、
                                    '2番目以降の追加は、全体で19件を超えないよう制限する
                                    For nCounter = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only nCounter values 0 to 18 are kept, so at most 19
                                        ' domain entries follow slot 1. Each keeps its own V30
                                        ' Index rather than its slot position. Example: 25 domain
                                        ' entries give 1 + 19 = 20 entries and leave
                                        ' objAuthListCount at 21, so no padding follows.
                                        If (nCounter < 19) Then
                                            .AuthenticationServerInfoList.Add( _
                                                    CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(nCounter)))
                                            objAuthListCount = objAuthListCount + 1
                                        End If
                                    Next
                                ' Nds and Ntlm get a single entry in slot 1, with DefaultServer
                                ' "1" pointing at it; the other 19 slots are blank padding.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    objAuthListCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    objAuthListCount = 2
                            End Select
                        End If

                        'デフォルト設定1つ + 世代管理設定19つ の要素となるように不足数を追加
                        If objAuthListCount <= 20 Then
                            ' Adds blank entries whose Index is the slot number, from
                            ' objAuthListCount up to 20. Example: Active Directory with 3 domain
                            ' entries leaves objAuthListCount at 5, so entries "5" to "20" are
                            ' added, 16 in all, for 20 entries in total. Apart from Index, blank
                            ' entries keep their constructor defaults.
                            For nCounter = objAuthListCount To 20
                                Dim objAuthInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthInfo.Index = nCounter.ToString
                                .AuthenticationServerInfoList.Add(objAuthInfo)
                            Next
                        End If
                    End With

                End With

                With .TrackMode 'V51設定
                    .TrackType = source.TrackMode.TrackType
                End With

                ' The public user's identity and tracking fields are plain copies; only the
                ' function limits below are derived.
                With .PublicUserSetting 'V51設定
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' Same string-to-Boolean rule as the server function limits: empty or Nothing
                    ' gives False.
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean( _
                                        source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean( _
                                        source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean( _
                                        source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean( _
                                        source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean( _
                                        source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean( _
                                        source.PublicUserSetting.FunctionLimit.EnableBox)

                        'V51設定
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            ' Fax send and scan depend on colour sending whatever IsMonochrome
                            ' says. Enabled with colour send gives "All", enabled without it gives
                            ' "BlackOnly", and disabled gives "Off".
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a colour device, print, print-send and copy are derived from the V30
                        ' colour and black-and-white print flags; colour wins when both are set.
                        If IsMonochrome = False Then
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnablePrint2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    ' When the function is enabled but neither colour nor
                                    ' black-and-white printing is allowed, no branch assigns the
                                    ' value, so it keeps whatever dest already held.
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnablePrintSend2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    .EnableCopy2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            ' On a monochrome device only "All" or "Off" is written, from the
                            ' enable flag alone; the colour and black-and-white print flags are
                            ' not consulted.
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With

                    ' Limit values are copied as they are, and the On and Print flags go through
                    ' ChengeBoolean. The *2 values above read the V30 objects, so writing these
                    ' dest values afterwards does not change them.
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

            ' This is the same object as dest, so callers may use either the return value or their
            ' ByRef variable.
            Return dest

        End Function

        ''' <summary>サーバ設定内のドメイン設定をドメイン設定(V53)へ</summary>
        ''' <param name="source">AD環境</param>
        ''' <param name="dest">ドメイン設定情報(V53)</param>
        ''' <returns>ドメイン設定情報(V53)</returns>
        Public Overloads Shared Function ConvertList( _
                        ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                        ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                        As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Reuses a supplied dest or creates one; because dest is ByRef, a new object is also
            ' handed back through the argument.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index and Entry stay as V30 strings here; only the server-entry overload turns
                ' Entry into a Boolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>サーバ設定のデフォルト値、AD環境以外の環境からデフォルト設定値へ</summary>
        ''' <param name="source">デフォルト値、AD環境以外の環境</param>
        ''' <returns>認証サーバー設定情報(V53)</returns>
        Public Overloads Shared Function ConvertList( _
                        ByVal source As DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
                        As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Always returns a new entry. For a ServerType other than the three handled, no field
            ' is set and the entry keeps its constructor defaults, but ConvertItem only calls this
            ' overload for those three types.
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                ' Each handled type takes slot "1", is marked as an entry in use, and uses its own
                ' naming field as ServerName: the domain for Active Directory and Ntlm, the tree
                ' for Nds. The Nds context goes only into NdsInfo.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property. VB copies it into the ByRef parameter and writes
                        ' the result back after the call, so the change reaches the entry.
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

        ''' <summary>サーバ設定内のドメイン設定リストから認証設定リストへ</summary>
        ''' <param name="source">AD環境</param>
        ''' <returns>認証サーバー設定情報(V53)</returns>
        Public Overloads Shared Function ConvertList( _
                        ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                        As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the server entry for one Active Directory domain; ConvertItem uses it for the
            ' slots after the first.
            Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest
                .Index = source.Index
                ' The V30 Entry string decides whether the slot counts as in use; empty gives
                ' False.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' Same flag handling as the per-type overload: Registered becomes Appended and any
                ' other value stays.
                SetEditFlag(.EditFlag)
            End With

            Return dest
        End Function

        ''' <summary>デフォルト設定の場合、編集状態をAddにする</summary>
        ''' <param name="enmEditFlag">認証サーバー設定情報の編集状態(V53)</param>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only Registered is changed, to Appended; any other flag passes through unchanged.
            ' Both callers pass a freshly created entry, so this only sees the value that entry's
            ' constructor set.
            Select Case enmEditFlag

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended

            End Select
        End Sub

    End Class
End Namespace
