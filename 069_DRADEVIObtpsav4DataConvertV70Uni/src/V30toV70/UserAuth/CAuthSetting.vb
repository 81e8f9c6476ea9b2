' Converts a V30 user-authentication setting into its V70 counterpart. ConvertItem walks the
' source section by section (common mode, authentication device and server settings, track mode,
' public user), parsing V30 string flags with CCommon.ChengeBoolean. It derives the V70
' "All"/"BlackOnly"/"Off" permission strings from the V30 Boolean flags. Its server section calls
' the ConvertList overloads to build a fixed 20-entry authentication server list, and each
' converted entry passes through SetEditFlag. The caller may pass Nothing as dest, and
' IsMonochrome selects how the public user's print, print-send and copy permissions are derived.
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV70.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V30toV70.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns> 
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting

            ' Keeps the source authentication type so the server-list step further down can test
            ' for "Server" after the nested With blocks have moved on.
            Dim strAuthType As String
            Dim iLoop As Integer = 0
            ' Next slot number to fill with blank padding entries. It is 1 when no default server
            ' was added, 2 after the default entry, plus one for each reserved domain copied.
            Dim iServerLoop As Integer

            'nullだったらインスタンスを生成
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created object also reaches the caller's variable. An
                ' existing dest is updated in place and keeps any members this method does not
                ' assign.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting
            End If

            With dest

                '編集フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '****************
                '共通項目
                '****************
                With .CommonMode
                    ' LimitAction is copied as is, while the two no-auth switches are V30 strings
                    ' parsed to Booleans, so unparsable text throws here.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                '****************
                '認証装置の設定
                '****************
                With .AuthMode
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    ' ListOn, PublicUser and BoxAdmin arrive as strings, and an empty value
                    ' becomes False.
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        '利用しない
                        With .FunctionLimit
                            ' The V30 string switches fill the V70 Boolean IsEnable* members one
                            ' to one.
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            '旧フラグより、新フラグへの変換を行う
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
                        ' Server type and domain names are copied unchanged. ServerType is tested
                        ' again below to decide which default server entry to build.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '利用しない
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' The domain list is rebuilt from scratch, discarding whatever dest held.
                        ' Passing Nothing to ConvertList makes it create one new V70 item per
                        ' source item, in source order.
                        For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop), Nothing))
                        Next
                        '利用しない END
                        iServerLoop = 1
                        '1. 認証装置情報からListの作成を行う
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        '1-1 Selectから予約のデフォルト装置の取得を行う
                        'Androidアプリケーション内では、Serverを設定するときのみ
                        '該当のらインデックスに設定している
                        If (strAuthType = "Server") Then
                            '現在はSelectで短縮名で存在する設定をしようとしているため
                            '実際に実機が持つインデックスと異なる場合がある
                            'そのため Server Domain のいずれかのみを設定する
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' For an ActiveDirectory server the default domain becomes the
                                ' first entry (Index "1"), followed by the reserved domains. This
                                ' path is taken only when strAuthType is "Server".
                                Case "ActiveDirectory"
                                    '0番目にデフォルトの設定を入れる
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iServerLoop = 2
                                    '予約サーバー分追加
                                    For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 reserved domains are kept so that, together
                                        ' with the default entry, the list never passes 20
                                        ' servers. For example, 25 source domains add only the
                                        ' first 19 and leave iServerLoop at 21.
                                        If (iLoop < 19) Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop)))
                                            iServerLoop = iServerLoop + 1
                                        End If
                                    Next
                                ' An Nds server still takes the first slot, but ConvertList sets
                                ' only IsEntryInfo False and the edit flag on it, so its Index and
                                ' names keep the new object's defaults.
                                Case "Nds"
                                    '0番目にデフォルトの設定を入れる
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iServerLoop = 2
                                ' Ntlm gets a default entry with Index "1", named after the NTLM
                                ' domain; no reserved entries follow it.
                                Case "Ntlm"
                                    '0番目にデフォルトの設定を入れる
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    iServerLoop = 2
                            End Select
                        End If
                        ' Pads the list with blank entries numbered iServerLoop to 20, so it
                        ' always ends with 20 entries. For example, ActiveDirectory with 3 domains
                        ' gives 1 + 3 + 16 (indexes 5 to 20), and a non-Server type gives 20
                        ' blanks indexed 1 to 20. When iServerLoop is 21, nothing is added.
                        If (iServerLoop <= 20) Then
                            For iLoop = iServerLoop To 20
                                Dim objAuthenticationServerInfo As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                ' Padding entries set only Index, as the decimal text of the slot
                                ' number (e.g. "7"); every other member keeps its default.
                                objAuthenticationServerInfo.Index = iLoop.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                        '1. 取得終了
                    End With
                End With

                '端末のサーバー番号設定
                '********************
                'トラック認証後の動作(ただし、認証装置の設定がトラックのときのみ有効)
                '********************
                .TrackMode.TrackType = source.TrackMode.TrackType

                '********************************************************************************************************************************
                'Public User の設定(認証装置の設定が無効で、Public User が Present になったときのみ有効)
                '********************************************************************************************************************************
                With .PublicUserSetting
                    ' Public user identity fields (number, type, address, name, password override
                    ' flag, password and track data) are copied unchanged.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    '----------------------------------------------------------------
                    '機能利用
                    '----------------------------------------------------------------
                    '利用しない　START
                    With .FunctionLimit
                        ' As for the server limits, the V30 string switches fill the Boolean
                        ' members one to one, while the string permissions below come from the V30
                        ' Boolean properties.
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)          'プリント許可 有効/無効
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)            'スキャン許可 有効/無効
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)  'プリントソース送信許可 有効/無効
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)            'コピー許可 有効/無効
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)      'ファックス送信許可
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)              'BOX操作許可 有効/無効
                        'カラー送信時かつ、EnableFaxSend2がBlackOnlyだったら所属を考慮する
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            ' Fax send is three-way: disabled gives "Off", while enabled gives
                            ' "All" when the source's ColorSend.IsSend is true and "BlackOnly"
                            ' otherwise. The destination ColorSend, set at the end, plays no part.
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                'カラー送信可能なとき
                                .EnableFaxSend2 = "All"
                            Else
                                'カラー送信不可能なとき
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        ' Scan follows the same rule as fax: when scanning is enabled, the
                        ' source's colour-send flag decides between "All" and "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Only on colour devices are print, print-send and copy split three ways
                        ' using the source ColorPrint and BwPrint flags. Monochrome devices take
                        ' the two-state branch further down.
                        If IsMonochrome = False Then
                            'Print系の変換
                            '印刷、プリントソース印刷、コピーの制御が一つになったにより、
                            ' CEnumDefine.EEnablePrintの印刷-All,Limit(Color,Black)-All,Limit
                            '上記になったため下記の様な変換を行う
                            'カラー印刷が許可されている場合 → All
                            'モノクロ印刷のみ許可されている場合 → BlackOnly
                            'どれも許可されない場合 → Off

                            'M3とC3を同じUIで扱っているが、
                            'M3の場合、カラー印刷とモノクロ印刷の許可関連情報はC3とは異なるものを持つ(※1)
                            'モノクロ印刷は実行されないが、カラーの出力も "All"  を返してしまっている。
                            'そのため、この所で変換時にカラー印刷とモノクロ印刷の許可情報を見て、設定を行う

                            '印刷関連(印刷系,プリントソース印刷,コピー
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                                ' Colour permission wins over monochrome, so with both
                                ' ColorPrint.IsPrint and BwPrint.IsPrint true the result is "All".
                                ' With print enabled but neither flag set, EnablePrint2 is not
                                ' assigned and keeps whatever dest already held.
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    'カラー印刷が許可されている場合
                                    .EnablePrint2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    'カラー印刷できないが、モノクロ印刷は許可
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                                ' Print-send uses the same ColorPrint/BwPrint test as print, so
                                ' the two agree once enabled. With neither flag set, it likewise
                                ' keeps the previous value.
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    'カラー印刷が許可されている場合
                                    .EnablePrintSend2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    'カラー印刷できないが、モノクロ印刷は許可
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                                ' Copy repeats the rule: for example, IsEnableCopy True,
                                ' ColorPrint.IsPrint False and BwPrint.IsPrint True yield
                                ' "BlackOnly".
                                If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                    'カラー印刷が許可されている場合
                                    .EnableCopy2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                    'カラー印刷できないが、モノクロ印刷は許可
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            'モノクロの場合は従来の変換をおこなう
                            'Print系の変換
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                                'All
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            ' Print and print-send are likewise reduced to "All" or "Off" from the
                            ' enable flag alone; ColorPrint and BwPrint are not read on this path.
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
                    '利用しない　END
                    '----------------------------------------------------------------
                    'ページ数上限
                    '----------------------------------------------------------------
                    'ALL(すべて)
                    With .TotalPrint
                        ' Page limits are copied as they are; only the on/off switches go through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)           'ログインユーザー別ページ数制限(All) ON/OFF
                    End With

                    'BW(白黒印刷)
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)          'ログインユーザー別ページ数制限(白黒印刷)ON/OFF
                        ' These V70 IsPrint values are written after the permission strings above
                        ' were derived, and that derivation read the source's own Boolean
                        ' ColorPrint/BwPrint properties, not these.
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)              '白黒印刷の制限を行う場合:True、行わない場合:False
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Color(フルカラー印刷)
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)      'ログインユーザー別ページ数制限(フルカラー印刷)ON/OFF
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)          'フルカラー印刷の制限を行う場合:True、行わない場合:False
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' ColorSend.IsSend is assigned last from the source's string Send value,
                    ' whereas the earlier fax and scan decisions used the source's Boolean IsSend.
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)      'カラー送信の制限を行う場合:"フルカラー"
                    '行わない場合:"モノクロ"
                End With

            End With

            ' Returns the same object stored in dest, so callers may use either the return value
            ' or the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfo を変換し返します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            'nullだったらインスタンスを生成
            If dest Is Nothing Then
                ' As in ConvertItem, a Nothing dest is replaced by a new object that also reaches
                ' the caller through the ByRef parameter. ConvertItem passes Nothing, so each call
                ' there yields a fresh item.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index, Entry and the domain are copied unchanged, with no parsing of Entry.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' AuthenticationServerInfo を変換し返します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
            ' Builds the default first-slot entry from the V30 server setting. A ServerType
            ' matching none of the three cases returns the object with only its constructor
            ' defaults.
            Dim objAuthenticationServerInfo As New CAuthenticationServerInfo
            With objAuthenticationServerInfo
                Select Case source.ServerType
                    ' The ActiveDirectory and Ntlm defaults both take Index "1", are marked as
                    ' entered and use the domain as server name. For example, NtlmDomain "SALES"
                    ' gives ServerName "SALES" with ServerType "Ntlm".
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag property ByRef makes VB hand SetEditFlag a
                        ' temporary copy and write it back to the property once the call returns.
                        SetEditFlag(.EditFlag)
                    ' The Nds entry records only IsEntryInfo False and the edit flag; no tree,
                    ' context, index or server type is carried over.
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

            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' AuthenticationServerInfo を変換し返します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
            ' Each reserved domain becomes an ActiveDirectory server entry that keeps the source
            ' Index. Entry is parsed with ChengeBoolean, so an empty value means not entered and
            ' non-Boolean text throws InvalidCastException.
            Dim objAuthenticationServerInfo As New CAuthenticationServerInfo With { _
                .Index = source.Index, _
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry), _
                .ServerType = "ActiveDirectory", _
                .ServerName = source.ActiveDirectoryDomain _
            }
            ' The domain name is written both as the server name and into ActiveDirectoryInfo,
            ' matching the default ActiveDirectory entry.
            objAuthenticationServerInfo.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(objAuthenticationServerInfo.EditFlag)
            Return objAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' EditFlag の追加を変更に置き換えます
        ''' </summary>
        ''' <param name="enmEditFlag">変換元</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class
End Namespace
