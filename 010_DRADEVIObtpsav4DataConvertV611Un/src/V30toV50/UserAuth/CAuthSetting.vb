' Converts an old-format user authentication setting object into the new-format one, field by
' field. ConvertItem is the entry point: it fills the destination's common, auth, track and
' public-user sections from the source, turning old flag values into Booleans with ChengeBoolean
' and deriving the newer "...2" permission strings ("All", "BlackOnly", "Off"). It calls the
' ConvertList overloads to build Active Directory domain entries and authentication server
' entries, then pads the server list with empty entries so it always holds 20 items. The two
' server-entry overloads pass each new entry's edit flag through SetEditFlag, which turns Deleted
' into Appended.
Namespace V30toV50.UserAuth
''' <summary>
''' Holds only Shared conversion helpers and keeps no state, so the methods can be called in any
''' order and from any caller without setup.
''' </summary>
Public Class CAuthSetting

#Region "演算子オーバーロード"
    ''' <summary>
    ''' 認証設定の代入演算子オーバーロード.
    ''' </summary>
    ''' <param name="source">変換元（旧）.</param>
    ''' <param name="dest">変換先（新）.</param>
    ''' <returns>変換結果オブジェクト.</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting

        '*** 変数の定義 ***
        Dim ListIndex As Integer = 0

        '*** 出力オブジェクトNULLチェック ***
        If dest Is Nothing Then
            ' dest is ByRef, so a newly created object also reaches the caller's variable, and it
            ' is the same object that the method returns.
            dest = New bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting()
        End If

        With dest

            '*** 編集フラグ ***
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            '*** CommonMode ***
            With .CommonMode
                ' LimitAction is copied unchanged, while the flags below go through ChengeBoolean
                ' into the new Boolean Is... properties.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With  'CommonMode

            '*** AuthMode ***
            Dim strIniAthType As String

            With .AuthMode
                ' The old AuthType is kept in a local so the server-list step further down can
                ' decide whether to build server entries; only the value "Server" builds them.
                strIniAthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                '*** ServerSetting ***
                With .ServerSetting

                    '*** FunctionLimit ***
                    With .FunctionLimit
                        ' These Boolean permissions come from the old EnablePrint-style values,
                        ' while the "...2" strings below are chosen from the source's IsEnable...
                        ' properties.
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        ' For the server function limit each "...2" value can only be "All" or
                        ' "Off"; unlike the public user section below, colour and black-and-white
                        ' settings play no part here.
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

                    End With  'FunctionLimit

                    '*** Server setting ***
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    ' These server fields are copied as they stand for every server type, even
                    ' though only the fields of the chosen type are used when the server entries
                    ' are built.
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '***  ActiveDirectoryDomainInfoList ***
                    .ActiveDirectoryDomainInfoList = New bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' ListCount is the last index, so an empty source list gives -1 and the loop
                    ' body never runs; with 3 domains it runs for 0, 1 and 2.
                    Dim ListCount As Integer = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                    For ListIndex = 0 To ListCount
                        ' Passing Nothing makes ConvertList create a new domain object for each
                        ' item, so no entry is shared between the old and new lists.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(ListIndex), Nothing))
                    Next

                    ' 認証サーバー情報リスト
                    Dim count As Integer
                    ' countCheck is the 1-based slot that the next server entry would take; it
                    ' starts at 1 because the list has just been emptied.
                    Dim countCheck As Integer = 1

                    ' リストクリア
                    .AuthenticationServerInfoList = New DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    '認証サーバー情報計算
                    If strIniAthType = "Server" Then
                        ' A ServerType other than the three cases adds no entries and leaves
                        ' countCheck at 1, so the padding loop then fills all 20 slots.
                        Select Case source.AuthMode.ServerSetting.ServerType
                            ' Active Directory
                            Case "ActiveDirectory"

                                ' Default server番号
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                'Default server
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                ' The default server takes slot 1, so the next free slot is 2.
                                countCheck = 2

                                For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain entries are added (i from 0 to 18), so
                                    ' with the default entry the list never passes 20; for
                                    ' example, 25 domains add 19 entries and countCheck ends at
                                    ' 21.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                        countCheck = countCheck + 1
                                    End If
                                Next i
                            ' Nds and Ntlm get a single entry, and DefaultServer is fixed to "1"
                            ' to match the Index "1" that ConvertList gives that entry.
                            Case "Nds"

                                ' Default server番号(Activeで登録 & Rx-3.0でファイル作成した場合 nullとならないよう設定)
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                countCheck = 2
                            Case "Ntlm"

                                ' Default server番号(Activeで登録 & Rx-3.0でファイル作成した場合 nullとならないよう設定)
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                countCheck = 2
                        End Select
                    End If

                    ' 19まで設定が無ければ空インデックスで設定する.
                    If countCheck <= 20 Then
                        ' Pads from countCheck up to 20 so every path ends with exactly 20
                        ' entries; for example, 3 domains leave countCheck at 5, slots 5 to 20 add
                        ' 16 entries, and 1 + 3 + 16 = 20.
                        For count = countCheck To 20
                            Dim defaultServerInfo As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

                            ' Activeで登録 & Rx-3.0でファイル作成した場合 nullとならないよう設定
                            defaultServerInfo = New bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            ' Only Index is set, so a padding entry keeps the default values of
                            ' the new type and its Index is its slot number written as text.
                            defaultServerInfo.Index = count.ToString

                            .AuthenticationServerInfoList.Add(defaultServerInfo)
                        Next count
                    End If
                End With  'ServerSetting

            End With  'AuthMode

            '*** TrackMode ***
            With .TrackMode
                ' TrackType is copied unchanged, with no mapping between the old and new versions.
                .TrackType = source.TrackMode.TrackType
            End With  'TrackMode

            '*** PublicUserSetting ***
            With .PublicUserSetting
                ' These public user fields, including Password, are copied as they stand without
                ' any conversion.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                '*** FunctionLimit ***
                With .FunctionLimit
                    .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    ' EnablePrint2 takes "All" when colour printing is allowed and "BlackOnly"
                    ' when only black-and-white is allowed; if printing is enabled but both
                    ' IsPrint flags are False, no branch assigns it, so it keeps the value it
                    ' already held.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            '「カラー・モノクロプリント許可」が「ON」
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            '「カラープリント許可」が「OFF」かつ「モノクロプリント許可」が「ON」
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        '「プリント許可」が「OFF」
                        .EnablePrint2 = "Off"
                    End If
                    ' Print-send uses the same colour and black-and-white print flags as printing,
                    ' so the two results always follow the same pattern for a given source.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            '「カラー・モノクロプリント許可」が「ON」
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            '「カラープリント許可」が「OFF」かつ「モノクロプリント許可」が「ON」
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        '「プリント許可」が「OFF」
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan checks only ColorSend.IsSend and has no black-and-white check, so when
                    ' scanning is enabled the result is always either "All" or "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            '「カラー・モノクロスキャン許可」が「ON」
                            .EnableScan2 = "All"
                        Else
                            '「カラースキャン許可」が「OFF」かつ「モノクロスキャン許可」が「ON」
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        '「スキャン許可」が「OFF」
                        .EnableScan2 = "Off"
                    End If
                    ' Copy is decided by the print flags rather than by any copy-specific colour
                    ' setting, so a source that allows only black-and-white printing gives
                    ' "BlackOnly" copies.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            '「カラー・モノクロプリント許可」が「ON」
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            '「カラープリント許可」が「OFF」かつ「モノクロプリント許可」が「ON」
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        '「コピー許可」が「OFF」
                        .EnableCopy2 = "Off"
                    End If
                    ' FAX/WSD send follows the same two-way rule as scan, based on
                    ' ColorSend.IsSend.
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            '「カラー・モノクロFAX/WSD送信許可」が「ON」
                            .EnableFaxSend2 = "All"
                        Else
                            '「カラーFAX/WSD送信許可」が「OFF」かつ「モノクロFAX/WSD送信許可」が「ON」
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        '「FAX/WSD送信許可」が「OFF」
                        .EnableFaxSend2 = "Off"
                    End If
                End With  'FunctionLimit
                '*** TotalPrint ***
                With .TotalPrint
                    ' These branches read only the source object, so setting TotalPrint, BwPrint
                    ' and ColorPrint on the destination after them does not change the strings
                    ' chosen above.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With  'TotalPrint

                '*** BwPrint ***
                With .BwPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    ' The old Print value becomes the new IsPrint through ChengeBoolean, and Limit
                    ' is copied as it is.
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With  'BwPrint

                '*** ColorPrint ***
                With .ColorPrint
                    .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With  'ColorPrint

                '*** ColorSend ***
                With .ColorSend
                    ' Only the send permission is carried over for ColorSend; the old object
                    ' offers nothing else in this section that gets converted.
                    .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With  'ColorSend

            End With  'PublicUserSetting

        End With

        ' Returns the same object that the ByRef dest now refers to, so callers can use either
        ' one.
        Return dest

    End Function

    ''' <summary>
    ''' 認証サーバー設定、旧 -> 新サーバー系のList対応
    ''' </summary>
    ''' <param name="source">変換元（旧）.</param>
    ''' <param name="dest">変換先（新）.</param>
    ''' <returns>変換結果オブジェクト.</returns>
    Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        '*** 出力オブジェクトNULLチェック ***
        If dest Is Nothing Then
            ' Creates the destination only when none is given; ConvertItem always passes Nothing,
            ' so each call returns a new object.
            dest = New bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        End If

        With dest
            ' Entry is copied as it stands; the overload that builds server entries turns it into
            ' IsEntryInfo with ChengeBoolean.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

    ''' <summary>
    ''' 認証サーバー設定、旧 -> 新サーバー系のList対応
    ''' </summary>
    ''' <param name="source">変換元（旧）.</param>
    ''' <returns>変換結果オブジェクト.</returns>
    Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds a new authentication server entry from the old flat server settings; which fields
        ' are filled depends on ServerType.
        Dim sourceServer As New bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With sourceServer
            ' A ServerType that matches none of the cases returns an entry with default values and
            ' no Index; ConvertItem only calls this overload for the three types handled here.
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' This overload always produces slot 1 as an entry in use, which is why
                    ' ConvertItem places its result first and then starts counting at 2.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' The entry is new, so its EditFlag has the default value of the enum;
                    ' SetEditFlag changes it only if that default is Deleted.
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

        Return sourceServer

    End Function

    ''' <summary>
    ''' 認証サーバー設定、旧 -> 新サーバー系のList対応
    ''' </summary>
    ''' <param name="source">変換元（旧）.</param>
    ''' <returns>変換結果オブジェクト.</returns>
    Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Turns one old Active Directory domain entry into a new authentication server entry.
        Dim sourceServer As New bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With sourceServer
            ' The old Index is kept instead of the slot position, so entry numbering follows the
            ' source data.
            .Index = source.Index
            ' Unlike the default-server overload, this one takes the entry flag from the source
            ' rather than always setting it to True.
            .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With

        Return sourceServer

    End Function

    ''' <summary>
    ''' SetEditFlag：編集済フラグ設定
    ''' </summary>
    ''' <param name="enmEditFlag">編集済フラグ</param>
    ''' <remarks>macで削除扱いで取り込む場合</remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)

        ' Only Deleted is changed, to Appended, and any other value is left as it is; because VB
        ' passes a property argument ByRef by copying the value back out afterwards, the entry's
        ' EditFlag property gets updated.
        Select Case enmEditFlag

            Case bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmEditFlag = bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended

        End Select
    End Sub

#End Region

End Class
End Namespace
