' Checks fax permanent-setting data against its definition object, one setting at a time. Each
' value of the checked object is paired with the matching definition item and passed to the
' inherited chkDefineItem; any pair that fails is reported through setErrorItem with a constant
' from the FAX fixed-item table. The first Valids overload walks the whole settings tree group by
' group, and the second checks a single sender-info entry with the same three checks the first
' uses inside its sender loop. Both overloads share the static Validater.ErrorLists: each clears
' it on entry and returns True only if it is still empty after every check, so callers must read
' the errors before the next validation starts.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Valid.Check
Imports FaxItem = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant.Fixed.FAX

Namespace Define.Valid.DevicePermanentSetting
''' <summary>
''' Both overloads are Shared and keep no state of their own. The only state they touch is
''' Validater.ErrorLists, which is reached by type name and is therefore common to every caller.
''' chkDefineItem and setErrorItem are used unqualified here, so they come through CommonCheck.
''' </summary>
Public Class Fax
    Inherits CommonCheck

    ''' <summary>
    '''   FAX初期設定にてデータの整合性チェックを行います</summary>
    ''' <param name="objCheckObject">
    '''   チェック対象のオブジェクト</param>
    ''' <param name="objDefObject">
    '''   Defineオブジェクト</param>
    ''' <returns>
    '''   整合性チェック結果</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV345.Device.AdminSetting.Permanent.CPermanentFax, ByVal objDefObject As Objects.DevicePermanentSetting.CFax) As Boolean

        'エラー項目をクリア
        Validater.ErrorLists.Clear()

        ' Declared at method level but used only by the sender-list loop. It is the position
        ' within FaxSenderInfoList and is unrelated to each entry's own Index property, which is
        ' checked inside the loop.
        Dim Index As Integer

        ' Inside this block a leading dot names a member of the checked object, or of the
        ' innermost nested With target. The definition side is always written out in full from
        ' objDefObject. The two sides do not always use the same member names: the check side uses
        ' MultiLinesFunction where the definition uses FunctionInfo, Type where it uses TypeInfo,
        ' and ToInfo is reported as Forwarding_To. Match pairs by position in the code, not by
        ' name. Every nested group is dereferenced without a null test, so all of them must be
        ' present. There is no early exit, so one call gathers every failing item rather than
        ' stopping at the first.
        With objCheckObject

            ' FAX番号情報
            Dim FaxIDData As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CFaxID = .FaxID

            ' 有り無し
            If chkDefineItem(FaxIDData.ID, objDefObject.FaxID.ID) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.FaxID_ID)
            End If

            ' Assigning Nothing clears only this local variable; the FaxID member of the checked
            ' object keeps its value. Each following group takes its own local or is reached
            ' through With.
            FaxIDData = Nothing

            ' 送信側情報
            Dim FaxSenderData As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CFaxSender = .FaxSender
            'ボタン
            If chkDefineItem(FaxSenderData.DefaultVal, objDefObject.FaxSender.DefaultVal) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.FaxID_Name)
            End If
            ' FAX番号情報
            For Index = 0 To FaxSenderData.FaxSenderInfoList.Count - 1
                ' Every list entry is checked against the single FaxSenderInfo definition, so the
                ' same limits apply to entry 0 and to the last entry alike. With three entries the
                ' loop runs for Index 0, 1 and 2 and makes nine checks. With an empty list, Count
                ' - 1 is -1 and the body never runs, so no entry-level error can arise. Index,
                ' Entry and Name failures, like the DefaultVal failure above, all report
                ' FaxID_Name, so the error item cannot show which field or which entry was out of
                ' range.
                If chkDefineItem(FaxSenderData.FaxSenderInfoList(Index).Index, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Index) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.FaxID_Name)
                End If
                ' Entry is checked even when Index already failed for the same entry. Its failure
                ' reports FaxID_Name again, so one bad entry can cause up to three setErrorItem
                ' calls with the same item. How such repeats show up in the list depends on
                ' setErrorItem.
                If chkDefineItem(FaxSenderData.FaxSenderInfoList(Index).Entry, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Entry) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.FaxID_Name)
                End If
                ' Name is the last of the three per-entry checks. These three match, in the same
                ' order and with the same error item, the checks in the single-entry overload
                ' below, so a change to one set should be copied to the other to keep both paths
                ' judging an entry alike.
                If chkDefineItem(FaxSenderData.FaxSenderInfoList(Index).Name, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.FaxID_Name)
                End If
            Next
            ' Dropping the local after the loop does not alter the sender data held by the checked
            ' object. From here on, the loop variable Index is no longer used.
            FaxSenderData = Nothing

            ' 情報
            Dim Inf As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CInformation = .Information

            ' 自局名称
            If chkDefineItem(Inf.Tti, objDefObject.Information.Tti) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.Information_Tti)
            End If

            ' 相手局名称
            If chkDefineItem(Inf.Rti, objDefObject.Information.Rti) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.Information_Rti)
            End If

            ' Only the local reference to the information group is released; the station-name
            ' values Tti and Rti stay on the checked object.
            Inf = Nothing

            ' 回線パラメータ
            Dim CircuitParam As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CCircuitParameter = .CircuitParameter

            ' ダイヤル仕様
            If chkDefineItem(CircuitParam.DialType, objDefObject.CircuitParameter.DialType) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.CircuitParameter_DialType)
            End If

            ' 受信方式（快速ファクス）
            If chkDefineItem(CircuitParam.ReceiveType, objDefObject.CircuitParameter.ReceiveType) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.CircuitParameter_ReceiveType)
            End If

            ' 着信ベル回数 （回線数設定）
            If chkDefineItem(CircuitParam.NumberOfReceive, objDefObject.CircuitParameter.NumberOfReceive) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.CircuitParameter_NumberOfReceive)
            End If

            ' リダイヤル回数
            If chkDefineItem(CircuitParam.NumberOfReDial, objDefObject.CircuitParameter.NumberOfReDial) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.CircuitParameter_NumberOfReDial)
            End If

            ' リダイヤル間隔
            If chkDefineItem(CircuitParam.IntervalOfReDial, objDefObject.CircuitParameter.IntervalOfReDial) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.CircuitParameter_IntervalOfReDial)
            End If

            ' 自動回線切換
            If chkDefineItem(CircuitParam.AutoCircuitChange, objDefObject.CircuitParameter.AutoCircuitChange) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.CircuitParameter_AutoCircuitChange)
            End If

            ' 外線名称
            With CircuitParam.OuterTelephone

                ' 呼出音
                If chkDefineItem(.Sound, objDefObject.CircuitParameter.OuterTelephone.Sound) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.CircuitParameter_OuterTelephone_Sound)
                End If

                ' 呼出時間
                If chkDefineItem(.CallTime, objDefObject.CircuitParameter.OuterTelephone.CallTime) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.CircuitParameter_OuterTelephone_CallTime)
                End If

            End With

            ' 答勝機設定
            If chkDefineItem(CircuitParam.AnsweringDevice, objDefObject.CircuitParameter.AnsweringDevice) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.CircuitParameter_AnsweringDevice)
            End If

            ' 回線監視音設定
            With CircuitParam.CircuitMonitorSound

                '有り無し
                If chkDefineItem(CircuitParam.CircuitMonitorSound.Enable, objDefObject.CircuitParameter.CircuitMonitorSound.Enable) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.CircuitParameter_CircuitMonitorSound_Enable)
                End If

                'ボリューム
                If chkDefineItem(.Volume, objDefObject.CircuitParameter.CircuitMonitorSound.Volume) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.CircuitParameter_CircuitMonitorSound_Volume)
                End If

            End With

            ' The local line-parameter reference ends here. The multi-line section further down
            ' reaches its own CircuitParameter through .MultiLinesSetting, not through this
            ' variable, so the two sets of line checks never share an object by way of this local.
            CircuitParam = Nothing

            ' 送受信モード
            Dim SendReceiveMode As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSendReceiveMode = .SendReceiveMode

            ' 送信モード
            If chkDefineItem(SendReceiveMode.SendMode, objDefObject.SendReceiveMode.SendMode) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_SendMode)
            End If

            ' 初期受信モード
            If chkDefineItem(SendReceiveMode.ReceiveMode, objDefObject.SendReceiveMode.ReceiveMode) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_ReceiveMode)
            End If

            ' 出力トレイ
            If chkDefineItem(SendReceiveMode.OutputTray, objDefObject.SendReceiveMode.OutputTray) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_OutputTray)
            End If

            ' ロー節電モード
            If chkDefineItem(SendReceiveMode.PowerSave, objDefObject.SendReceiveMode.PowerSave) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_PowerSave)
            End If

            ' 記録紙がない場合の送信
            If chkDefineItem(SendReceiveMode.InchPaper, objDefObject.SendReceiveMode.InchPaper) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_InchPaper)
            End If

            ' 用紙選択
            With SendReceiveMode.PaperSelect

                ' 種類
                If chkDefineItem(.Type, objDefObject.SendReceiveMode.PaperSelect.TypeInfo) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.SendReceiveMode_PaperSelect_Type)
                End If

                ' 常時定形（サイズコード）
                If chkDefineItem(.SizeCode, objDefObject.SendReceiveMode.PaperSelect.SizeCode) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.SendReceiveMode_PaperSelect_SizeCode)
                End If

            End With

            ' 最小縮小率
            If chkDefineItem(SendReceiveMode.MinimumMagnification, objDefObject.SendReceiveMode.MinimumMagnification) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_MinimumMagnification)
            End If

            ' ページ分割
            If chkDefineItem(SendReceiveMode.PageSplit, objDefObject.SendReceiveMode.PageSplit) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_PageSplit)
            End If

            ' FAX電話送信画面給紙設定
            If chkDefineItem(SendReceiveMode.FeedTray, objDefObject.SendReceiveMode.FeedTray) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_FeedTray)
            End If

            ' ポーリング後の原稿を消去する
            If chkDefineItem(SendReceiveMode.DeleteAfterPolling, objDefObject.SendReceiveMode.DeleteAfterPolling) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_DeleteAfterPolling)
            End If

            ' 連続受信
            If chkDefineItem(SendReceiveMode.Copies, objDefObject.SendReceiveMode.Copies) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_Copies)
            End If

            ' 通信拒否設定
            If chkDefineItem(SendReceiveMode.Refuse, objDefObject.SendReceiveMode.Refuse) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_Refuse)
            End If

            ' 両面印刷
            If chkDefineItem(SendReceiveMode.DuplexPrint, objDefObject.SendReceiveMode.DuplexPrint) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_DuplexPrint)
            End If

            ' ボックスエラー
            With SendReceiveMode.BoxError

                ' ４桁以上
                If chkDefineItem(.Over4Digit, objDefObject.SendReceiveMode.BoxError.Over4Digit) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.SendReceiveMode_BoxError_Over4Digit)
                End If

                ' 未登録
                If chkDefineItem(.UnregisteredBox, objDefObject.SendReceiveMode.BoxError.UnregisteredBox) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.SendReceiveMode_BoxError_UnregisteredBox)
                End If

            End With

            ' 宛先確認画面
            If chkDefineItem(SendReceiveMode.AddressCheckDisplay, objDefObject.SendReceiveMode.AddressCheckDisplay) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_AddressCheckDisplay)
            End If

            ' 一斉送信後の宛先一覧表示
            If chkDefineItem(SendReceiveMode.ProhibitMultiSend, objDefObject.SendReceiveMode.ProhibitMultiSend) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.SendReceiveMode_ProhibitMultiSend)
            End If

            ' Every group checked after this point is reached through a With block on the outer
            ' checked object instead of a local, so no further locals need releasing before the
            ' result is decided.
            SendReceiveMode = Nothing

            ' 内線設定
            With .Pbx

                ' 有り無し
                If chkDefineItem(.Enable, objDefObject.Pbx.Enable) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Pbx_Enable)
                End If

                ' 外線番号
                If chkDefineItem(.OutlineAccessCode, objDefObject.Pbx.OutlineAccessCode) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Pbx_OutlineAccessCode)
                End If

            End With

            ' 定型レポート
            With .Report

                ' 通信管理レポートの印刷タイミング
                If chkDefineItem(.CommunicationList, objDefObject.Report.CommunicationList) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_CommunicationList)
                End If

                ' 結果レポートの印刷タイミング
                If chkDefineItem(.Result, objDefObject.Report.Result) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_Result)
                End If

                ' 順次同報結果レポート
                If chkDefineItem(.Sequential, objDefObject.Report.Sequential) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_Sequential)
                End If

                ' 予約通信での結果の印刷
                If chkDefineItem(.TimerReserve, objDefObject.Report.TimerReserve) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_TimerReserve)
                End If

                ' 親展原稿の通信管理の印刷
                If chkDefineItem(.Confidential, objDefObject.Report.Confidential) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_Confidential)
                End If

                ' 掲示板通信の結果レポート
                If chkDefineItem(.Board, objDefObject.Report.Board) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_Board)
                End If

                ' リレー同報完了結果レポート
                If chkDefineItem(.RelayResult, objDefObject.Report.RelayResult) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_RelayResult)
                End If

                ' リレー同報受付結果レポート
                If chkDefineItem(.RelayAccept, objDefObject.Report.RelayAccept) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_RelayAccept)
                End If

                ' PC-FAXエラーレポート
                If chkDefineItem(.PcFaxError, objDefObject.Report.PcFaxError) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_PcFaxError)
                End If

                ' 一斉送信完了結果レポート
                If chkDefineItem(.Broadcast, objDefObject.Report.Broadcast) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_Broadcast)
                End If

                ' 送信結果画面積表示設定
                If chkDefineItem(.ShowSendResult, objDefObject.Report.ShowSendResult) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Report_ShowSendResult)
                End If

            End With

            ' 機能情報
            With .FunctionInfo

                ' Ｆコード
                If chkDefineItem(.FCode, objDefObject.FunctionInfo.FCode) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Function_FCode)
                End If

                ' 相手局追加時の番号表示
                If chkDefineItem(.NumberDisplay, objDefObject.FunctionInfo.NumberDisplay) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Function_NumberDisplay)
                End If

                ' 相手局追加時の名称一覧表示
                If chkDefineItem(.NameDisplay, objDefObject.FunctionInfo.NameDisplay) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Function_NameDisplay)
                End If

                ' 相手局の連帳（※未使用）
                If chkDefineItem(.Bind, objDefObject.FunctionInfo.Bind) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Function_Bind)
                End If

            End With

            ' 外部転送
            With .Forwarding

                ' 転送条件
                If chkDefineItem(.LineType, objDefObject.Forwarding.LineType) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Forwarding_LineType)
                End If

                ' 転送先
                If chkDefineItem(.ToInfo, objDefObject.Forwarding.ToInfo) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Forwarding_To)
                End If

                ' 転送条件
                If chkDefineItem(.Condition, objDefObject.Forwarding.Condition) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Forwarding_Condition)
                End If

            End With

            'ダイヤルイン
            With .DialIn

                'ダイヤルインの有り無し
                If chkDefineItem(.Enable, objDefObject.DialIn.Enable) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.DialIn_Enable)
                End If

                'ダイヤルイン受信ポート（FAXモードの電話番号）
                If chkDefineItem(.FaxNo, objDefObject.DialIn.FaxNo) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.DialIn_FaxNo)
                End If

                'ダイヤルイン受信ポート（内線モードの電話番号）
                If chkDefineItem(.TelNo, objDefObject.DialIn.TelNo) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.DialIn_TelNo)
                End If

                'ダイヤルイン受信ポート（PC-FAXモードの電話番号）
                If chkDefineItem(.PcFaxNo, objDefObject.DialIn.PcFaxNo) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.DialIn_PcFaxNo)
                End If

            End With

            ' 代行受信モード
            With .RemoteOn

                '遠隔受信許可の 有・無
                If chkDefineItem(.Enable, objDefObject.RemoteOn.Enable) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.RemoteOn_Enable)
                End If

                '遠隔受信設定
                If chkDefineItem(.No, objDefObject.RemoteOn.No) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.RemoteOn_No)
                End If

            End With

            ' メモリ受信設定
            With .MemoryReceive

                ' メモリー受信
                If chkDefineItem(.ReceiveOn, objDefObject.MemoryReceive.ReceiveOn) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.MemoryReceive_ReceiveOn)
                End If

            End With

            ' 再送信の設定
            With .Resend

                ' メモリ送信中の電話
                If chkDefineItem(.Enable, objDefObject.Resend.Enable) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Resend_Enable)
                End If

                ' 保持時間
                If chkDefineItem(.KeepTime, objDefObject.Resend.KeepTime) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.Resend_KeepTime)
                End If

            End With

            ' 受信クローズ設定
            With .CloseReceive

                ' クローズ受信設定
                If chkDefineItem(.CloseOn, objDefObject.CloseReceive.CloseOn) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.CloseReceive_CloseOn)
                End If

                ' パスワード
                If chkDefineItem(.Password, objDefObject.CloseReceive.Password) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.CloseReceive_Password)
                End If

            End With

            ' 複数回帰設定
            With .MultiLinesSetting

                ' 回線パラメータ
                With .CircuitParameter

                    ' ダイヤル仕様
                    If chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) = False Then
                        ' 範囲外の場合、エラー扱いとする
                        setErrorItem(FaxItem.MultiLinesSetting_CircuitParameter_DialType)
                    End If

                    ' 着信ベル回数
                    If chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) = False Then
                        ' 範囲外の場合、エラー扱いとする
                        setErrorItem(FaxItem.MultiLinesSetting_CircuitParameter_NumberOfReceive)
                    End If

                    ' 回線監視音設定
                    With .CircuitMonitorSound

                        '有り無し
                        If chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) = False Then
                            ' 範囲外の場合、エラー扱いとする
                            setErrorItem(FaxItem.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable)
                        End If

                    End With

                End With

                ' 機能情報
                With .MultiLinesFunction

                    ' ※「PC-FAX設定」を対象とする　…　Plugin.FaxSettingsの「PC-FAX設定」を参照

                    ' PC-FAX設定
                    If chkDefineItem(.PcFaxSetting, objDefObject.MultiLinesSetting.FunctionInfo.PcFaxSetting) = False Then
                        ' 範囲外の場合、エラー扱いとする
                        setErrorItem(FaxItem.MultiLinesSetting_Function_PcFaxSetting)
                    End If

                    ' 相手局追加時の番号表示
                    If chkDefineItem(.NumberDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) = False Then
                        ' 範囲外の場合、エラー扱いとする
                        setErrorItem(FaxItem.MultiLinesSetting_Function_NumberDisplay)
                    End If

                    ' 相手局追加時の名称一覧表示
                    If chkDefineItem(.NameDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NameDisplay) = False Then
                        ' 範囲外の場合、エラー扱いとする
                        setErrorItem(FaxItem.MultiLinesSetting_Function_NameDisplay)
                    End If

                End With

                ' 回線設定
                With .LineSetting

                    ' 回線2設定
                    If chkDefineItem(.Line2Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) = False Then
                        ' 範囲外の場合、エラー扱いとする
                        setErrorItem(FaxItem.MultiLinesSetting_LineSetting_Line2Setting)
                    End If

                End With

                ' FAX通信に使用する回線（固定値？）
                If chkDefineItem(.MultiLinesFaxID, objDefObject.MultiLinesSetting.MultiLinesFaxID) = False Then
                    ' 範囲外の場合、エラー扱いとする
                    setErrorItem(FaxItem.MultiLinesSetting_MultiLinesFaxID)
                End If

            End With

        End With

        'エラー項目が見つかった場合終了
        If Validater.ErrorLists.Count > 0 Then
            ' Reached when Validater.ErrorLists holds anything after all checks have run. Because
            ' the list was cleared at the top, that content comes from this call, unless something
            ' outside this method adds to the shared list while it runs.
            Return False
        End If

        ' True means the shared list stayed empty through every check in the tree, including every
        ' sender entry. The list is left empty for the caller.
        Return True

    End Function

    ''' <summary>
    '''   FAX初期設定（FAX番号情報）にてデータの整合性チェックを行います</summary>
    ''' <param name="objCheckObject">
    '''   チェック対象のオブジェクト</param>
    ''' <param name="objDefObject">
    '''   Defineオブジェクト</param>
    ''' <returns>
    '''   整合性チェック結果</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo, ByVal objDefObject As Objects.DevicePermanentSetting.Parameter.Fax.CFaxSenderInfo) As Boolean

        ' Clearing here discards errors left by any earlier call, including a full-tree validation
        ' through the other overload. A caller that needs both results must read or copy the list
        ' between the two calls.
        Validater.ErrorLists.Clear()

        ' The same three checks as the full overload's sender loop, but the definition entry is
        ' passed in directly rather than taken from a whole Fax definition, so this overload needs
        ' no surrounding settings tree. A null objCheckObject or objDefObject would fail at the
        ' first member access, since neither is tested.
        With objCheckObject

            ' 送信元名称情報
            'ボタン
            If chkDefineItem(.Index, objDefObject.Index) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.FaxID_Name)
            End If
            ' As in the loop, Entry is checked even after an Index failure, and its failure
            ' reports the same FaxID_Name item. A caller therefore sees one kind of error however
            ' many of the three fields are out of range.
            If chkDefineItem(.Entry, objDefObject.Entry) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.FaxID_Name)
            End If
            ' Name is checked last, whatever happened to Index and Entry, so all three fields are
            ' always tested before the result is decided.
            If chkDefineItem(.Name, objDefObject.Name) = False Then
                ' 範囲外の場合、エラー扱いとする
                setErrorItem(FaxItem.FaxID_Name)
            End If
        End With

        'エラー項目が見つかった場合終了
        If Validater.ErrorLists.Count > 0 Then
            ' False whenever any of the three checks put something in the shared list. The item
            ' alone does not say whether Index, Entry or Name caused it.
            Return False
        End If

        ' True only when Index, Entry and Name all passed their definition checks. The shared list
        ' is then left empty, so any errors from an earlier full validation are gone.
        Return True

    End Function

End Class
End Namespace
