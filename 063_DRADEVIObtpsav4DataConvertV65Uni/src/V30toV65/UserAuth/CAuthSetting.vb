' Converts the V30 authentication setting into the V65 form. ConvertItem works through the source
' section by section: edit flag, common mode, auth mode with its server setting, track mode and
' public user. It turns string flags into Booleans with CCommon.ChengeBoolean and derives the
' three-state limits All, BlackOnly and Off. The ConvertList overloads build single list entries:
' the two-argument form copies an Active Directory domain entry, and the one-argument forms build
' authentication-server entries from the default server or from a domain entry. SetEditFlag then
' marks those new entries Appended where they read Registered.
Namespace V30toV65.UserAuth

    ' 2016/12/06 V65対応 Tagdata20700 Start
    ''' <summary>
    ''' 認証を行うための情報に対して各プロパティの変換を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 認証を行うための情報を変換する
        ''' </summary>
        ''' <param name="source">[IN]変換元認証を行うための情報</param>
        ''' <param name="dest">[OUT]変換先認証を行うための情報</param>
        ''' <returns>変換先認証を行うための情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV65.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) As v4.DataObjectV65.Device.UserAuth.CAuthSetting

            ' Every nested source object read below must be non-Nothing, because none is checked.
            ' This covers CommonMode, AuthMode with its ServerSetting, FunctionLimit and domain
            ' list, TrackMode, and PublicUserSetting with its limits and colour settings. The same
            ' holds for the nested objects of dest reached through With.
            Dim iCnt As Integer
            Dim strAuthType As String
            Dim iSrvCnt As Integer
            Dim objAuth As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            '空の場合は新規に作成する
            If dest Is Nothing Then
                ' dest is ByRef, so a caller's Nothing variable receives this new instance; an
                ' existing object passed in has its fields overwritten in place.
                dest = New v4.DataObjectV65.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' V30→V65で下位をまるごと変換
                ' V30はサーバー設定のリストをplusα分だけ持っている
                ' V65はサーバー設定のリストを最大数しか持っていない
                ' そのため、上位クラスで一度変換してから、移し変える


                '編集フラグ
                .EditFlag = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.GetEditFlag(source.EditFlag)

                ' CCommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Flags arrive as strings: an empty string becomes False, and text that does
                    ' not parse throws and stops the whole conversion.
                    .IsNoAuthPrintOn = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)

                    ' V65にもV30にもある
                    .IsNoAuthPullScanOn = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' CAuthMode
                With .AuthMode
                    ' The auth type is kept in a local so that the server-list selection further
                    ' down, which runs deep inside nested With blocks, can branch on it.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ' CServerSetting
                    With .ServerSetting
                        ' CFunctionLimit
                        With .FunctionLimit
                            ' These Boolean IsEnable* flags come from the source's string fields.
                            ' The *2 values below instead come from the source's own Boolean
                            ' IsEnable* properties, and Box has no *2 counterpart.
                            .IsEnablePrint = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            'EnableCopy等を全て変換しておく
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' The server limits make no colour distinction, so each *2 value
                                ' is only All or Off; for example, IsEnableCopy True gives All and
                                ' False gives Off.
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
                        ' These scalar fields are copied unchanged. ServerType and
                        ' DefaultActiveDirectoryDomain are read again below to build the server
                        ' list.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Collection 最大数だけ全て変換する
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' A fresh list replaces whatever dest held. Every source domain entry is
                        ' copied, with no size cap, through the two-argument ConvertList with
                        ' Nothing, so each copy is a new object.
                        For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt), Nothing))
                        Next

                        ' ※ Collection 作る前に、デフォルトのサーバを何とかしないと
                        ' Collection 再現できない
                        ' CAuthenticationServerInfoList
                        iSrvCnt = 1
                        '            カウンタ        =  １

                        ' 以下 イメージ
                        '     <AuthenticationServerInfoList>
                        '         <AuthenticationServerInfo index="1">
                        '             <EntryInfo>
                        '                 <ServerName>Domain1</ServerName>
                        '             </EntryInfo>
                        '         </AuthenticationServerInfo>
                        '         <AuthenticationServerInfo index="2">
                        '             <EntryInfo>
                        '                 <ServerName>Domain2</ServerName>
                        '             </EntryInfo>
                        '         </AuthenticationServerInfo>
                        '     </AuthenticationServerInfoList>
                        .AuthenticationServerInfoList = New v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' デフォルトサーバーに値が入っていない場合は何もしない
                        ' (ServerTypeの判定も同一)
                        Select Case strAuthType
                            ' Only the Server auth type with an ActiveDirectory, Nds or Ntlm
                            ' server type adds a default entry. In every other case nothing is
                            ' added here and iSrvCnt stays 1, so the padding loop fills indices 1
                            ' to 20.
                            Case "Server"
                                ' デフォルト設定が入っているケースのみ（ActiveDirectory, NDS, NTLM）
                                Select Case source.AuthMode.ServerSetting.ServerType
                                    Case "ActiveDirectory"     ' ------ Active Directory
                                        ' Active DirectoryはデフォルトのActive Directoryを保持しているため、
                                        ' ActiveDirectoryDomainInfoListが
                                        ' ・Active Directory以外が選択されている時有効な
                                        '   かつ
                                        ' ・Active Directoryが選択されている時無効となっているため、
                                        ' 「中でLoopする前に」第一項目だけ設定する
                                        '    DefaultActiveDirectoryDomain
                                        '         ↓ ↓ ↓ ↓
                                        '    AuthenticationServerInfoList ・・・ 1 ～
                                        '         ↑ ↑ ↑ ↑
                                        '    ※１はセット不可なのを、それぞれ推移的にセットできるようにする
                                        .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                        ' The default domain becomes the first entry, Index "1",
                                        ' through the one-argument ConvertList for CServerSetting.
                                        ' DefaultServer here takes the domain name rather than an
                                        ' index.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))  ' ← デフォルトサーバーのActive Directoryを追加
                                        ' iSrvCnt counts the next free position; after the default
                                        ' entry it is 2.
                                        iSrvCnt = 2

                                        ' 2件目以降のActive Directoryの追加
                                        For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                            'もともとCollectionが最大数なら意味がない
                                            If iCnt < 19 Then
                                                ' At most 19 domain entries are appended (iCnt 0 to
                                                ' 18), so with the default entry the list stays
                                                ' within 20. Each entry keeps its own source Index.
                                                ' Example: 3 domain entries fill positions 2 to 4
                                                ' and leave iSrvCnt at 5; 25 entries stop after 19
                                                ' and leave iSrvCnt at 21.
                                                .AuthenticationServerInfoList.Add( _
                                                ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
                                                iSrvCnt = iSrvCnt + 1
                                            End If
                                        Next

                                    Case "Nds"                 ' ------ NDS
                                        ' NDSはデフォルトのActive Directoryを保持している。
                                        ' ActiveDirectoryDomainInfoListと被る項目もある
                                        .DefaultServer = "1"
                                        ' For Nds the default entry has only IsEntryInfo False and
                                        ' its edit flag set, with no Index or server name, while
                                        ' DefaultServer is "1".
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iSrvCnt = 2

                                    Case "Ntlm"                ' ------ NTLM
                                        ' NTLMはデフォルトのActive Directoryを保持している。
                                        ' ActiveDirectoryDomainInfoListと被る項目もある
                                        .DefaultServer = "1"
                                        ' For Ntlm the default entry is Index "1" and is named
                                        ' after NtlmDomain.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                        iSrvCnt = 2

                                End Select
                        End Select

                        ' この時点で２件(Active Directory,Ndsの場合)
                        ' それ以外ならActive Directoryの数満たす

                        ' 数が足りない分をLOOP
                        If iSrvCnt <= 20 Then
                            ' Pads the list with placeholders up to 20, numbering them from
                            ' iSrvCnt on. Active Directory with 3 domains gives 1 + 3 + 16
                            ' placeholders, Index "5" to "20". Nds or Ntlm give 1 + 19, and any
                            ' other case gives 20 placeholders, "1" to "20". With 19 or more
                            ' domains iSrvCnt is 21 and nothing is added. Every path ends with
                            ' exactly 20 entries.
                            For iCnt = iSrvCnt To 20
                                ' IndexだけセットしたDummyをセットする
                                objAuth = New v4.DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuth.Index = iCnt.ToString
                                .AuthenticationServerInfoList.Add(objAuth)
                            Next
                        End If

                    End With

                    ' TrackMode
                    With dest.TrackMode
                        ' This block still sits inside With .AuthMode, so the target is written as
                        ' dest.TrackMode; a bare .TrackMode would resolve against AuthMode.
                        .TrackType = source.TrackMode.TrackType
                    End With
                End With

                ' CAuthUserSetting パブリックユーザ設定
                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' CFunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        'EnableCopy等を全て変換しておく
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax send and scan read the source's ColorSend.IsSend whatever
                            ' IsMonochrome is. Enabled with colour send gives All, enabled without
                            ' it gives BlackOnly, and disabled gives Off. The ColorSend converted
                            ' further down is not consulted.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If


                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'UserProperty.EnableCopy等の出力仕様(*1)
                        If IsMonochrome <> True Then
                            'COLORED
                            'EnablePrint
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                ' On colour models, print, print-send and copy each take All when
                                ' colour printing is allowed, else BlackOnly when only
                                ' black-and-white printing is, and Off when the function is
                                ' disabled. If a function is enabled but neither IsPrint is True,
                                ' no branch assigns, and the *2 value keeps whatever dest held
                                ' before.
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrint2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            'EnablePrintSend (*1)
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            'EnableCopy(*1)
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            'MONOのモデル
                            'EnableCopy2 (*1)
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                ' Mono models have no colour choice, so copy, print and print-send
                                ' are only All or Off, and ColorPrint and BwPrint are not
                                ' consulted.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            'EnablePrint2 (*1)
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            'EnablePrintSend (*1)
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With

                    ' CTotalPrint
                    With .TotalPrint
                        ' Limits are copied as they are; only the On flags go through
                        ' string-to-Boolean conversion.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    ' CBwPrint
                    With .BwPrint
                        .IsLimitOn = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' CColorPrint
                    With .ColorPrint
                        .IsLimitOn = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' CUserColorSend
                    With .ColorSend
                        ' Only the Send flag carries over to the public user's colour send
                        ' setting.
                        .IsSend = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            ' The instance returned is the same one assigned to dest, so callers can use either.
            Return dest
        End Function

        ''' <summary>
        ''' List(CActiveDirectoryDomainInfo)版の変換（単体）
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '空の場合は新規に追加
            If dest Is Nothing Then
                ' When Nothing is passed, as ConvertItem does, a new V65 entry is created;
                ' otherwise the given object is overwritten and also handed back through dest.
                dest = New DataObjectV65.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index and Entry stay strings here; unlike the authentication-server overload
                ' below, Entry is not turned into a Boolean.
                .Index = source.Index        'index毎
                .Entry = source.Entry        'index毎
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' List(CAuthenticationServerInfo)への代入
        ''' 「Server」で、「ServerType」が「ActiveDirectory」「Nds」「Ntlm」の場合
        ''' v30の場合はCServerSetting内にて情報を持っている
        ''' </summary>
        ''' <param name="source">[IN/OUT]List(CAuthenticationServerInfo)への代入</param>
        ''' <returns>List(CAuthenticationServerInfo)への代入</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Always returns a new entry, with the fields filled depending on ServerType. Any type
            ' other than the three cases returns the object as constructed, without the edit-flag
            ' change.
            Dim oResultList As New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oResultList
                Select Case source.ServerType
                    Case "ActiveDirectory"     ' ------ Active Directory
                        ' The Active Directory default takes position "1" and is named after
                        ' ActiveDirectoryDomain, which is also written into ActiveDirectoryInfo.
                        ' ActiveDirectoryInfo is not created here, so it must already exist on the
                        ' new object.
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)
                    Case "Nds"                 ' ------ NDS
                        ' The Nds entry records only IsEntryInfo False; Index, ServerName and
                        ' ServerType keep their defaults.
                        .IsEntryInfo = False
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"                ' ------ NTLM
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        ' NtlmInfo is not created here, so it must already exist on the new
                        ' object.
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return oResultList
        End Function

        ''' <summary>
        ''' List(CAuthenticationServerInfo)への代入
        ''' 「Server」で、「ServerType」が「ActiveDirectory」の2件目以降の場合
        ''' v30の場合はCServerSetting内のActiveDirectoryDomainInfoList(CActiveDirectoryDomainInfo)に持っている
        ''' </summary>
        ''' <param name="source">[IN/OUT]List(CAuthenticationServerInfo)への代入</param>
        ''' <returns>List(CAuthenticationServerInfo)への代入</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds one extra Active Directory server from a domain entry. Its Index comes from
            ' the source entry, not from its position in the server list.
            Dim oResultList As New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oResultList
                .Index = source.Index
                ' An empty Entry string gives IsEntryInfo False.
                .IsEntryInfo = v4.DataConvertV65.UnityToUnity.V30toV65.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return oResultList
        End Function

        ''' <summary>
        ''' 編集フラグ設定無
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag)
            ' When the flag is passed as a property ByRef, VB copies it in and writes the result
            ' back to the property after the call. Only Registered changes, to Appended; every
            ' other value stays as it was.
            Select Case enmEditFlag
                Case bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class

End Namespace
