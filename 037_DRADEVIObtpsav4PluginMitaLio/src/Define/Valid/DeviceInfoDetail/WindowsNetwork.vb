' Compares a device's Windows network settings with a CWindowsNetwork definition object and
' reports whether every checked item agrees. Valids walks the settings group by group: the basic
' names, the scan function, the print function with its SMB printer list, WINS with its server
' list, and then direct hosting. For each difference it calls setErrorItem with a WINDOWS_NETWORK
' key. For list entries it first sets Validater.ErrorArrayPoint to the entry's position, and for
' format errors it first sets Validater.ErrorStatus, so these shared values are assigned just
' before each setErrorItem call. The private chkPattern helper supplies the whole-string regular
' expression test used on WINS server addresses.
Option Strict On

Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Valid.Check

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' 正式運の定義チェックのクラス
    ''' </summary>
    Public Class WindowsNetwork
        Inherits CommonCheck

        ''' <summary>
        ''' チェック処理
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象のオブジェクト</param>
        ''' <param name="objDefObject">定義値のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valids( _
                    ByVal objCheckObject As MFP.Device.AdminSetting.Network.CWindowsNetwork, _
                    ByVal objDefObject As CWindowsNetwork _
                ) As Boolean
            'エラークリア
            Validater.ErrorLists.Clear()

            Dim i As Integer
            Dim j As Integer
            '===========================================
            '値チェック
            '===========================================
            With objCheckObject
                '基本設定
                If Not chkDefineItem(.WorkGroup, objDefObject.WorkGroup) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WINDOWS_NETWORK.WorkGroup)
                End If
                If Not chkDefineItem(.Host, objDefObject.Host) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WINDOWS_NETWORK.Host)
                End If
                If Not chkDefineItem(.Comment, objDefObject.Comment) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WINDOWS_NETWORK.Comment)
                End If
                '本体機能（スキャン機能）設定
                With .ScanFunction
                    ' Inside the nested With, the leading dot refers to
                    ' objCheckObject.ScanFunction, while the definition side is reached explicitly
                    ' through objDefObject.
                    If Not chkDefineItem(.Enable, objDefObject.ScanFunction.Enable) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_Enable)
                    End If
                    If Not chkDefineItem(.NtlmSetting, objDefObject.ScanFunction.NtlmSetting) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_NtlmSetting)
                    End If
                    If Not chkDefineItem(.DfsSetting, objDefObject.ScanFunction.DfsSetting) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WINDOWS_NETWORK.ScanFunction_DfsSetting)
                    End If
                End With
                '本体機能（プリント機能）設定
                With .PrintFunction
                    If Not chkDefineItem(.Enable, objDefObject.PrintFunction.Enable) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WINDOWS_NETWORK.PrintFunction_Enable)
                    End If
                    ' A missing printer list is treated as a list of zero entries, so it passes
                    ' only when the definition's ArraySize is "0".
                    If .SmbPrinterList Is Nothing Then
                        If Not chkDefineItem("0", objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            '定義値と異なるものが存在した場合
                            setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        End If
                    Else
                        Dim count As Integer = .SmbPrinterList.Count
                        ' The count is compared as text with ArraySize; for example, three
                        ' printers give "3". The per-entry checks run only when the counts agree,
                        ' so a size mismatch reports one error and skips every entry.
                        If Not chkDefineItem(count.ToString, objDefObject.PrintFunction.SmbPrinterList.ArraySize) Then
                            '定義値と異なるものが存在した場合
                            setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_ArraySize)
                        Else
                            For i = 0 To .SmbPrinterList.Count - 1
                                With .SmbPrinterList.Item(i)
                                    ' Every entry is compared with the same single SmbPrinter
                                    ' definition rather than a per-position one. ErrorArrayPoint
                                    ' is set to the entry's position (0 for the first) before each
                                    ' error so the error can be tied to that entry.
                                    If Not chkDefineItem(.Index, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Index) Then
                                        '定義値と異なるものが存在した場合
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Index)
                                    End If
                                    If Not chkDefineItem(.Name, objDefObject.PrintFunction.SmbPrinterList.SmbPrinter.Name) Then
                                        '定義値と異なるものが存在した場合
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(WINDOWS_NETWORK.PrintFunction_SmbPrinterList_SmbPrinter_Name)
                                    End If
                                End With
                            Next
                        End If
                    End If
                End With
                'Win-Servlist
                With .Wins
                    If Not chkDefineItem(.Enable, objDefObject.Wins.Enable) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WINDOWS_NETWORK.Wins_Enable)
                    End If
                    If Not chkDefineItem(.AutoObtainSetting, objDefObject.Wins.AutoObtainSetting) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WINDOWS_NETWORK.Wins_AutoObtainSetting)
                    End If
                    ' The WINS server list follows the same rules as the SMB printer list: a
                    ' missing list counts as zero entries, and the size is compared before any
                    ' entry.
                    If .WinsServerList Is Nothing Then
                        If Not chkDefineItem("0", objDefObject.Wins.ServerList.ArraySize) Then
                            '定義値と異なるものが存在した場合
                            setErrorItem(WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        End If
                    Else
                        Dim count As Integer = .WinsServerList.Count
                        If Not chkDefineItem(count.ToString, objDefObject.Wins.ServerList.ArraySize) Then
                            '定義値と異なるものが存在した場合
                            setErrorItem(WINDOWS_NETWORK.Wins_ServerList_ArraySize)
                        Else
                            For j = 0 To .WinsServerList.Count - 1
                                With .WinsServerList.Item(j)
                                    ' Each server's Index, Priority and IpAddress are compared
                                    ' with the single Server definition, and j is stored in
                                    ' ErrorArrayPoint before each error.
                                    If Not chkDefineItem(.Index, objDefObject.Wins.ServerList.Server.Index) Then
                                        '定義値と異なるものが存在した場合
                                        Validater.ErrorArrayPoint = j
                                        setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_Index)
                                    End If
                                    If Not chkDefineItem(.Priority, objDefObject.Wins.ServerList.Server.Priority) Then
                                        '定義値と異なるものが存在した場合
                                        Validater.ErrorArrayPoint = j
                                        setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_Priority)
                                    End If
                                    If Not chkDefineItem(.IpAddress, objDefObject.Wins.ServerList.Server.IpAddress) Then
                                        '定義値と異なるものが存在した場合
                                        Validater.ErrorArrayPoint = j
                                        setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                    End If
                                    'フォーマットチェック
                                    If chkPattern(.IpAddress, "[0-9.]+[0-9.]*") = False Then
                                        ' 編集対象外のため、静的解析を抑止する
                                        ' CHECKMARX FALSE_POSITIVE START
                                        Validater.ErrorArrayPoint = j
                                        ' The format check runs even when the address already
                                        ' differed from the definition, so one address can yield
                                        ' two entries. It marks the entry with ErrorArrayPoint and
                                        ' sets FormatPattern as the status before recording the
                                        ' error.
                                        Validater.ErrorStatus = ERR_STATUS.FormatPattern
                                        setErrorItem(WINDOWS_NETWORK.Wins_ServerList_Server_IpAddress)
                                        ' CHECKMARX FALSE_POSITIVE END
                                    End If
                                End With
                            Next
                        End If

                    End If
                End With

                ' DirectHosting is outside the WINS With block and is read directly from the
                ' top-level check and definition objects.
                If Not chkDefineItem(.DirectHosting, objDefObject.DirectHosting) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WINDOWS_NETWORK.Wins_DirectHosting)
                End If

            End With

            ' The outcome depends only on whether the shared error list, cleared at the start, has
            ' any entries.
            If Validater.ErrorLists.Count > 0 Then
                'ダイアログ表示
                Return False
            End If

            Return True
        End Function

        Private Shared Function chkPattern(ByVal tgtVal As String, ByVal tgtPattern As String) As Boolean
            Dim m As System.Text.RegularExpressions.Match

            m = System.Text.RegularExpressions.Regex.Match(tgtVal, "^" & tgtPattern & "$")
            Return CBool(m.Success)
        End Function
    End Class
End Namespace
