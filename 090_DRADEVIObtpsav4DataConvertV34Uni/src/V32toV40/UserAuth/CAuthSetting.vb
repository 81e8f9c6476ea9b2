' Converts v32 user-authentication settings into the v40 model one field at a time. String flags
' become Booleans through CCommon.ChengeBoolean, the edit flag is mapped through
' CCommon.GetEditFlag, and all other values are copied unchanged. ConvertItem runs the whole pass
' and calls the ConvertList overloads for two lists. The first is a copy of the Active Directory
' domain list. The second is a twenty-entry authentication-server list: for server authentication
' its first entries come from the v32 default server and domains, and blank placeholders fill the
' rest. Each entry built by the server overloads passes through SetEditFlag, which rewrites
' Appended as Modified.
Imports System.Runtime.CompilerServices
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V32toV40.UserAuth
	''' <summary>
	''' UserAuthデータ変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAuthSetting

		''' <summary>
		''' v3⇒v4への変換処理
		''' </summary>
		''' <param name="source">変換元データクラス(v3)</param>
		''' <param name="dest">変換先データクラス(v4)</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
		   ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting


            ' One counter is shared by the domain-copy, domain-add and padding loops, and each For
            ' loop sets its own start value.
            Dim intLoop As Integer = 0
            'アウトプットパラメータNew
            If dest Is Nothing Then
                ' A Nothing dest is replaced through ByRef, so the caller gets the new object both
                ' in dest and as the return value. An existing dest is filled in place and keeps
                ' any members that are not written below.
                dest = New DataObjectV40.Device.UserAuth.CAuthSetting()
            End If

            ''CAuthSettingクラス
			With dest
                '編集フラグ
                .EditFlag = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.GetEditFlag(source.EditFlag)
                ''CommonModeクラス
                With .CommonMode
					'種々モード設定
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean maps empty text to False and otherwise uses CBool. A v32 flag
                    ' holding text that is neither a Boolean nor a number therefore throws here
                    ' and aborts the whole conversion.
                    .IsNoAuthPrintOn = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With
                ''AuthModeクラス
                Dim strAuthType As String
                With .AuthMode
                    ' The auth type is kept in a local variable so that the Server check further
                    ' down, deep inside the nested With blocks, can read it.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
					'リスト表示
                    .IsListOn = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    '認証Noアサインユーザー
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
					'パブリックユーザー
                    .IsPublicUser = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
					'１．ボックスごとの管理者保持
                    .IsBoxAdmin = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    ''ServerSettingクラス
                    With .ServerSetting

                        ''FunctionLimitクラス(ServerSetting)
                        With .FunctionLimit
                      		'プリント
                            .IsEnablePrint = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            'スキャン
                            .IsEnableScan = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            'ファックス送信
                            .IsEnableFaxSend = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            'コピー
                            .IsEnableCopy = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            'プリント送信
                            .IsEnablePrintSend = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            'ボックス操作
                            .IsEnableBox = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        End With
                        ''サーバー設定
                        'サーバー種別
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        'Active Directory
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        'Ntlm
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        'Nds
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        '認証設定デフォルト認証と一緒に設定する
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '初期サーバー
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'Active Directoryドメイン情報
                        .ActiveDirectoryDomainInfoList = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The v32 list is cast to CollectionBase only to read Count, so it must
                        ' derive from that type. Each entry is copied with the two-argument
                        ' ConvertList and Nothing, which makes a fresh v40 domain object every
                        ' time.
                        For intLoop = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList, System.Collections.CollectionBase).Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop), Nothing))
                        Next

                        '認証サーバー設定
                        Dim intDomainCount As Integer = 1
                        Dim objAuthenticationServer As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        .AuthenticationServerInfoList = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfoList()

                        ' Only server authentication puts real servers into the list. Any other
                        ' auth type, or a ServerType other than the three handled below, leaves
                        ' DefaultServer unset and the list made up only of placeholders.
                        If strAuthType = "Server" Then
                            '認証方式がサーバーの場合、デフォルトサーバーに認証サーバーに設定されているサーバー名をセット

                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"

                                    '初期のサーバー
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    '初期サーバーの設定
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    ' The counter now points past the default-server entry, and
                                    ' each domain added below raises it by one, so padding starts
                                    ' after the last real entry.
                                    intDomainCount = 2
                                    '初期サーバー以外のドメインを設定
                                    For intLoop = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList, System.Collections.CollectionBase).Count - 1
                                        '初期サーバー以外にドメインを最大19個設定
                                        If intLoop < 19 Then
                                            ' Only the first 19 domains are added, so together
                                            ' with the default server the list holds at most
                                            ' twenty real entries; further domains are looped over
                                            ' but dropped. Each entry keeps the Index from the v32
                                            ' domain data, while intDomainCount only counts
                                            ' entries. For example, 25 domains leave the counter
                                            ' at 21, so no padding is added.
                                            .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))
                                            intDomainCount = intDomainCount + 1
                                        End If
                                    Next
                                Case "Nds"
                                    'Ndsの場合、初期のサーバーは１インデックス固定
                                    .DefaultServer = "1"
                                    ' Nds has a single server, built from the flat v32 fields with
                                    ' index "1", so only one entry comes before the padding.
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intDomainCount = 2
                                Case "Ntlm"
                                    'Ntlmの場合、初期のサーバーは１インデックス固定
                                    .DefaultServer = "1"
                                    ' Ntlm works the same way as Nds: one entry with index "1",
                                    ' then padding from index 2.
                                    .AuthenticationServerInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting))
                                    intDomainCount = 2
                            End Select
                        End If

                        '足りないインデックス分を設定する
                        If intDomainCount <= 20 Then
                            ' Fills the indices from intDomainCount to 20 with blank entries, so
                            ' the list always ends with twenty entries. For example, Active
                            ' Directory with 3 domains gives 4 real entries and a counter of 5, so
                            ' blanks 5 to 20 add 16 more. Nds gives 1 real entry plus blanks 2 to
                            ' 20.
                            For intLoop = intDomainCount To 20
                                objAuthenticationServer = New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                ' Blank entries carry only an Index and skip SetEditFlag, so their
                                ' EditFlag is whatever the constructor sets.
                                objAuthenticationServer.Index = intLoop.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServer)
                            Next
                        End If

                    End With
                End With

                ''TrackModeクラス
                With .TrackMode
					'カード認証トラック
                    .TrackType = source.TrackMode.TrackType
                End With

                ''PublicUserSettingクラス
                With .PublicUserSetting
                    ' Public-user fields are copied as they are, including the password text, with
                    ' no conversion or checking.
                    .AuthNo = source.PublicUserSetting.AuthNo                               'NO.
                    .UserType = source.PublicUserSetting.UserType                           'アカウントタイプ
                    .Address = source.PublicUserSetting.Address                             '宛先
                    .UserName = source.PublicUserSetting.UserName                           'ユーザー名

					'パスワード
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword         '上書きフラグ
                    .Password = source.PublicUserSetting.Password                           'パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType             '適応モード
                    .TrackID = source.PublicUserSetting.TrackID                             'カード認証トラックID
                    .TrackName = source.PublicUserSetting.TrackName                         'カード認証トラック名

                    ''FunctionLimitクラス(PublicUser)
                    With .FunctionLimit
                         'プリント
                        .IsEnablePrint = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                         'スキャン
                        .IsEnableScan = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                       'プリント送信
                        .IsEnablePrintSend = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        'コピー
                        .IsEnableCopy = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        'ファックス送信
                        .IsEnableFaxSend = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        'ボックス操作
                        .IsEnableBox = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    End With
                    ''TotalPrintクラス
                    With .TotalPrint
                        ' Limits are copied unchanged, while their on/off flags go through
                        ' ChengeBoolean. An empty v32 flag therefore turns the limit off but
                        ' leaves the stored count in place.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit                  'トータルプリント_リミット枚数
                         .IsLimitOn = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)    'リミットONフラグ
                   End With
                    ''BwPrintクラス
                    With .BwPrint
                        .IsLimitOn = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)    '白黒印刷_リミットONフラグ
                       .IsPrint = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print) '白黒印刷_プリントフラグ
                        .Limit = source.PublicUserSetting.BwPrint.Limit                     '白黒印刷_リミット枚数
                    End With
                    ''ColorPrintクラス
                    With .ColorPrint
                        .IsLimitOn = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)   'フルカラー印刷_リミットONフラグ
                        .IsPrint = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)       'フルカラー印刷_プリントフラグ
                        .Limit = source.PublicUserSetting.ColorPrint.Limit               'フルカラー印刷_リミット枚数
                    End With

                    ''ColorSendクラス
                    With .ColorSend
                        ' Only the send flag of ColorSend is carried over.
                        .IsSend = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)       'フルカラー送信_送信フラグ

                    End With

                End With
            End With

			' Returns the same object that dest now refers to.
			Return dest

		End Function

		''' <summary>
		''' 認証サーバー設定クラス
		''' </summary>
		''' <param name="objV32ActiveDirectoryDomainInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal objV32ActiveDirectoryDomainInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
		ByRef objV40ActiveDirectoryDomainInfo As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Reuses a v40 object when the caller supplies one. ConvertItem always passes Nothing,
            ' so there a new object is created every time.
            If objV40ActiveDirectoryDomainInfo Is Nothing Then
                objV40ActiveDirectoryDomainInfo = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With objV40ActiveDirectoryDomainInfo
                ' Index and Entry are copied as strings here, unlike the domain overload of the
                ' server list, which turns Entry into a Boolean.
                .Index = objV32ActiveDirectoryDomainInfo.Index
                .Entry = objV32ActiveDirectoryDomainInfo.Entry
                .ActiveDirectoryDomain = objV32ActiveDirectoryDomainInfo.ActiveDirectoryDomain
            End With

            Return objV40ActiveDirectoryDomainInfo

		End Function

		''' <summary>
		''' サーバー設定クラス(初期サーバー)
		''' </summary>
		''' <param name="objV30ServerSetting"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal objV30ServerSetting As v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the single default-server entry from the flat v32 server fields. It always
            ' gets Index "1" and IsEntryInfo True, and its server name comes from the Active
            ' Directory domain, the NDS tree or the NTLM domain, depending on ServerType.
            Dim objAuthenticationServerInfo As New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            ' Each Case ends with SetEditFlag(.EditFlag). Passing a property ByRef makes VB copy
            ' it into a temporary and write the result back to EditFlag after the call.
            With objAuthenticationServerInfo
                'サーバー種別
                Select Case objV30ServerSetting.ServerType
                    ' If ServerType matches none of the three cases, no Case runs and the entry
                    ' keeps only its constructor defaults.
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = objV30ServerSetting.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        With .ActiveDirectoryInfo
                            .ActiveDirectoryDomain = objV30ServerSetting.ActiveDirectoryDomain
                        End With
                        '編集フラグの設定
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds the server name is the tree, while the context is kept only in
                        ' NdsInfo.
                        .ServerName = objV30ServerSetting.NdsTree
                        With .NdsInfo
                            .NdsTree = objV30ServerSetting.NdsTree
                            .NdsContext = objV30ServerSetting.NdsContext
                        End With
                        '編集フラグの設定
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = objV30ServerSetting.NtlmDomain
                        With .NtlmInfo
                            .NtlmDomain = objV30ServerSetting.NtlmDomain
                        End With
                        '編集フラグの設定
                        SetEditFlag(.EditFlag)

                End Select

            End With

            Return objAuthenticationServerInfo

		End Function

		''' <summary>
		''' サーバー設定クラス(ドメイン設定分)
		''' </summary>
		''' <param name="objV30ActiveDirectoryDomainInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one server entry for each v32 Active Directory domain. Unlike the
            ' default-server overload, it keeps the source Index and derives IsEntryInfo from the
            ' Entry text, so an empty Entry gives False.
            Dim objAuthenticationServerInfo As New DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo()

            With objAuthenticationServerInfo
                .Index = objV30ActiveDirectoryDomainInfo.Index
                .IsEntryInfo = DataConvertV34.UnityToUnity.V32toV40.Common.CCommon.ChengeBoolean(objV30ActiveDirectoryDomainInfo.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                With .ActiveDirectoryInfo
                    .ActiveDirectoryDomain = objV30ActiveDirectoryDomainInfo.ActiveDirectoryDomain
                End With
                '編集フラグの設定
                SetEditFlag(.EditFlag)

            End With

            Return objAuthenticationServerInfo

		End Function


		''' <summary>
		''' 編集フラグの設定
		''' </summary>
		''' <param name="enmEditFlag">編集フラグのOBJ</param>
        ''' <remarks>新規に追加されたサーバーは「新規に追加された」ため変換をかける</remarks>
		Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag)

			'編集フラグの互換性を元に戻す
			Select Case enmEditFlag
				' Only Appended is rewritten, to Modified; every other flag passes through
				' unchanged.
				Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
					'新規に追加された
					enmEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
			End Select

		End Sub

	End Class

End Namespace
