' Converts V3.4 user-authentication settings into the V5.3 model. ConvertItem walks the source
' section by section. It turns text flags into Booleans with the shared ChengeBoolean and maps the
' edit flag with GetEditFlag. It also derives the V5.3 text "2" function-limit levels from the
' source's Boolean flags. It rebuilds the Active Directory domain list through the two-argument
' ConvertList. It then builds a 20-slot authentication server list: slot 1 comes from the server
' settings through the CServerSetting overload, the next slots come from domain entries through
' the single-argument domain overload, and empty entries pad the rest. Both single-argument
' overloads pass each new entry's edit flag through SetEditFlag.
Imports com = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports cmn = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V34toV53.Common
Imports param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports srcCom = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports srcParam = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V34toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it when Nothing and writing it back through ByRef. source and its
        ''' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and PublicUserSetting
        ''' parts must all be present, since each is read without a check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV34.Device.UserAuth.CAuthSetting _
                                          , ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting _
                                          ) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest                               '認証

                .EditFlag = cmn.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode                    '認証::共通項目モード
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = cmn.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = cmn.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                ' Kept in a local because, inside the nested With blocks below, a leading dot
                ' refers to ServerSetting rather than AuthMode, so the auth type has to be
                ' captured here for the later Server test.
                Dim strAuthType As String

                With .AuthMode                      '認証::認証方式設定

                    strAuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType

                    .IsListOn = cmn.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = cmn.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = cmn.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting             '認証::認証方式設定::サーバー設定
                        With .FunctionLimit             '認証::認証方式設定::サーバー設定::機能制限
                            .IsEnablePrint = cmn.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = cmn.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = cmn.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = cmn.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = cmn.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = cmn.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' These two come straight from the source's Is- properties instead of
                            ' going through ChengeBoolean like the text flags above.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' On the server side the V5.3 "2" levels are only ever "All" or "Off".
                            ' They are taken from the source's Is- properties, not from the text
                            ' flags converted above.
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

                        End With                        '認証::認証方式設定::サーバー設定::機能制限

                        ' The flat server fields are copied too, so the V5.3 setting holds both
                        ' these values and the server list built below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held. Passing Nothing picks the
                        ' two-argument ConvertList, which then creates each entry. An empty source
                        ' list gives an empty list; the source list itself must not be Nothing
                        ' because Count is read.
                        .ActiveDirectoryDomainInfoList = New param.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        ' j is the next free slot number in the server list; it stays 1 when
                        ' nothing from the source takes slot 1.
                        Dim j As Integer = 1
                        Dim strServerType As String
                        ' The list always ends with exactly 20 entries. Slot 1 plus m domain
                        ' entries (m at most 19) leaves j = 2 + m, and padding adds 21 - j more.
                        ' Example: ActiveDirectory with 3 domains gives slot 1, three domain
                        ' entries and j = 5, then padding 5 to 20 (16 entries), 20 in total.
                        .AuthenticationServerInfoList = New param.CAuthenticationServerInfoList
                        '認証サーバ情報一覧
                        If strAuthType = "Server" Then
                            '認証方式がServerの場合、IndexNo=1は認証サーバ情報で登録されている。
                            '設定値を取得して一覧作成
                            strServerType = source.AuthMode.ServerSetting.ServerType
                            ' Only these three server types fill slot 1. With any other
                            ' ServerType, or when the auth type is not Server, j stays 1, all 20
                            ' slots are padding and DefaultServer is not assigned.
                            If strServerType = "ActiveDirectory" Then
                                '認証サーバをDeviceObjectから取得
                                '認証サーバ情報一覧Index No1にデータセット
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                '認証サーバ情報をIndex No1にセット・次indexNOを1つUP
                                j = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' i < 19 caps domain entries at 19, so together with slot 1
                                    ' they fill at most 20 slots and later domains are dropped.
                                    ' Each entry keeps its own source Index; j only counts how
                                    ' many were added.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        j = j + 1
                                    End If
                                Next
                            ElseIf strServerType = "Nds" Then
                                ' Nds and Ntlm have no domain list, so the default points at slot
                                ' 1 and padding starts at 2.
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                '認証サーバ情報をIndex No1にセット・次indexNOを1つUP
                                j = 2
                            ElseIf strServerType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                '認証サーバ情報をIndex No1にセット・次indexNOを1つUP
                                j = 2
                            End If
                        End If
                        '残りは空行で処理
                        If j <= 20 Then
                            Dim loop1 As param.CAuthenticationServerInfo
                            ' Padding entries carry only an Index, numbered as text from j to 20,
                            ' e.g. "5" to "20" in the example above.
                            For i = j To 20
                                loop1 = New param.CAuthenticationServerInfo
                                loop1.Index = i.ToString
                                .AuthenticationServerInfoList.Add(loop1)
                            Next
                        End If
                    End With                        '認証::認証方式設定::サーバー設定

                End With

                With .TrackMode                     '認証::トラックモード
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting             '認証::PublicUser設定
                    ' Public-user identity, password and track fields are copied as they are,
                    ' without conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    With .FunctionLimit             '認証::PublicUser設定::機能制限
                        .IsEnablePrint = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' For public users the level also depends on colour permission: colour
                        ' printing allowed gives "All", otherwise mono printing gives "BlackOnly".
                        ' When printing is enabled but neither is set, EnablePrint2 is not
                        ' assigned and keeps the value dest already had. These checks read the
                        ' source's IsPrint properties, not the text Print flags converted further
                        ' down.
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

                        ' Scan and fax check only colour send, so an enabled function with colour
                        ' send off always becomes "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the same colour-then-mono print rule as printing, including
                        ' leaving EnableCopy2 unassigned when neither print flag is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With                        '認証::PublicUser設定::機能制限

                    With .TotalPrint                '認証::PublicUser設定::総印刷枚数
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint                   '認証::PublicUser設定::モノクロ印刷枚数
                        ' For each print limit the text LimitOn and Print flags go through
                        ' ChengeBoolean, while Limit is copied unchanged.
                        .IsLimitOn = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint                '認証::PublicUser設定::カラー印刷枚数
                        .IsLimitOn = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend                 '認証::PublicUser設定::カラー送信
                        .IsSend = cmn.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With                            '認証::PublicUser設定

            End With                                'end .CAuthSettings

            Return dest

        End Function

        ''' <summary>
        ''' 一覧の変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As srcParam.CActiveDirectoryDomainInfo _
                                          , ByRef dest As param.CActiveDirectoryDomainInfo _
                                          ) As param.CActiveDirectoryDomainInfo

            ' The ByRef dest lets callers pass Nothing to get a new entry. Index, Entry and domain
            ' are copied unchanged, and Entry stays as text here.
            If dest Is Nothing Then
                dest = New param.CActiveDirectoryDomainInfo
            End If

            With dest

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 認証サーバ情報一覧の変換(サーバ情報からの変換)
        ''' </summary>
        ''' <param name="source">変換元データ(sourceのみ)</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As srcParam.CServerSetting _
                                          ) As param.CAuthenticationServerInfo

            Dim dest As New param.CAuthenticationServerInfo

            With dest

                ' Index "1" marks slot 1, and IsEntryInfo is set to True directly. ServerName
                ' takes the domain, NDS tree or NTLM domain depending on the type. A ServerType
                ' outside the three cases returns an entry with none of these set; ConvertItem
                ' calls this only for the three.
                Select Case source.ServerType

                    Case "ActiveDirectory"       'ActiveDirectory

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        SetEditFlag(.EditFlag)

                    Case "Nds"                   'Nds

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"                  'Ntlm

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
        ''' 認証サーバ情報一覧の変換(ActiveDirectoryの[0]〜[19]からの変換)
        ''' </summary>
        ''' <param name="source">変換元データ(sourceのみ)</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As srcParam.CActiveDirectoryDomainInfo _
                                          ) As param.CAuthenticationServerInfo
            Dim dest As New param.CAuthenticationServerInfo

            With dest

                ' Used for the domain entries after slot 1. Index comes from the source, and the
                ' text Entry flag becomes IsEntryInfo through ChengeBoolean, so an empty Entry
                ' gives False.
                .Index = source.Index
                .IsEntryInfo = cmn.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 編集フラグの設定
        ''' </summary>
        ''' <param name="enmEditFlag">変換先編集フラグ</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As com.CEnumDefine.EEditFlag)
            ' Only a flag already equal to Registered is matched, and it is set to Registered
            ' again. Any other value is left as it is, so each entry keeps the edit flag its new
            ' object started with.
            Select Case enmEditFlag
                Case com.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = com.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class
End Namespace
