' Validates a device's permanent FAX settings against a definition object that describes what each
' setting may hold, and records a failure key for each setting that does not conform. The main
' Valids overload resets the shared Validater.ErrorLists and walks every setting group of the
' checked object in a fixed order. For each setting it passes the value and its matching
' definition to chkDefineItem, and on a False result calls setErrorItem with a Fixed.FAX key
' naming that setting. No check stops the walk, so one call can collect several failures, and the
' Boolean result only reports whether the list ended up non-empty. The second overload applies the
' same three sender-entry checks to a single CFaxSenderInfo, and because both overloads clear the
' same shared list first, a caller must read the errors of one call before making another.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant

Namespace Define.Valid.DevicePermanentSetting

    ''' <summary>
    ''' FAX情報チェッククラス
    ''' </summary>
    ''' <remarks>FAX情報をチェックするクラス</remarks>
    Public Class Fax
        Inherits Check.CommonCheck

        ''' <summary>
        ''' FAX機能制限
        ''' </summary>
        ''' <param name="objCheckObject">検証する親クラス</param>
        ''' <param name="objDefObject">定義の親クラス</param>
        ''' <returns>エラーがなければTrue</returns>
        ''' <remarks>FAX機能制限</remarks>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV41.Device.AdminSetting.Permanent.CPermanentFax, _
                                     ByVal objDefObject As Define.Objects.DevicePermanentSetting.CFax) As Boolean

            ' Clearing first makes the error list describe only this call; errors left from any
            ' earlier validation, including one made through the other overload, are discarded
            ' here.
            Validater.ErrorLists.Clear()
            ' Loop counter for the sender-entry list below; it is the only loop in this method.
            Dim i As Integer
            ' Every value below is read from the checked object through this With, while each
            ' definition is reached by its full path from objDefObject, so the two trees must line
            ' up member by member for each pair that is compared.
            With objCheckObject

                ' Only the ID is compared in this group, and a failure is reported under FaxID_ID.
                With .FaxID

                    ' FAX ID 
                    If Not chkDefineItem(.ID, objDefObject.FaxID.ID) Then
                        setErrorItem(Fixed.FAX.FaxID_ID)
                    End If

                End With

                ' Sender settings: the default value and every field of every selectable entry all
                ' report under the same FaxID_Name key, so the key alone cannot tell which field
                ' or which entry failed.
                With .FaxSender

                    ' ユーザ定義項目
                    If Not chkDefineItem(.DefaultVal, objDefObject.FaxSender.DefaultVal) Then
                        setErrorItem(Fixed.FAX.FaxID_Name)
                    End If
                    ' ユーザ選択項目
                    For i = 0 To .FaxSenderInfoList.Count - 1

                        ' Every entry is compared with one shared definition
                        ' (FaxSenderInfoList.FaxSenderInfo), not with a per-index definition. For
                        ' an empty list the bound Count - 1 is -1, so the body never runs and no
                        ' entry error can arise.
                        If Not chkDefineItem(.FaxSenderInfoList(i).Index, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Index) Then
                            ' The three fields of an entry are checked independently. For example,
                            ' with three entries where entry 0 fails Entry and entry 1 fails both
                            ' Index and Name, setErrorItem is called three times, each time with
                            ' FaxID_Name.
                            setErrorItem(Fixed.FAX.FaxID_Name)
                        End If

                        If Not chkDefineItem(.FaxSenderInfoList(i).Entry, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Entry) Then
                            setErrorItem(Fixed.FAX.FaxID_Name)
                        End If

                        If Not chkDefineItem(.FaxSenderInfoList(i).Name, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name) Then
                            setErrorItem(Fixed.FAX.FaxID_Name)
                        End If

                    Next
                End With

                ' Sender-information group: TTI, RTI and the receiver-name printing setting are
                ' each checked and reported under their own key.
                With .Information

                    ' TTI(送信加入者名)
                    If Not chkDefineItem(.Tti, objDefObject.Information.Tti) Then
                        setErrorItem(Fixed.FAX.Information_Tti)
                    End If
                    ' RTI
                    If Not chkDefineItem(.Rti, objDefObject.Information.Rti) Then
                        setErrorItem(Fixed.FAX.Information_Rti)
                    End If
                    ' 受信者名の印字
                    If Not chkDefineItem(.PrintReceiversName, objDefObject.Information.PrintReceiversName) Then
                        setErrorItem(Fixed.FAX.Information_PrintReceiversName)
                    End If

                End With

                ' Line parameters for the main line. The nested OuterTelephone and
                ' CircuitMonitorSound blocks redirect the leading dot, and after each End With the
                ' dot again refers to CircuitParameter.
                With .CircuitParameter

                    ' 送出方式
                    If Not chkDefineItem(.DialType, objDefObject.CircuitParameter.DialType) Then
                        setErrorItem(Fixed.FAX.CircuitParameter_DialType)
                    End If
                    ' 受信回線設定
                    If Not chkDefineItem(.ReceiveType, objDefObject.CircuitParameter.ReceiveType) Then
                        setErrorItem(Fixed.FAX.CircuitParameter_ReceiveType)
                    End If
                    ' 回線数設定
                    If Not chkDefineItem(.NumberOfReceive, objDefObject.CircuitParameter.NumberOfReceive) Then
                        setErrorItem(Fixed.FAX.CircuitParameter_NumberOfReceive)
                    End If
                    ' 再送回数 
                    If Not chkDefineItem(.NumberOfReDial, objDefObject.CircuitParameter.NumberOfReDial) Then
                        setErrorItem(Fixed.FAX.CircuitParameter_NumberOfReDial)
                    End If
                    ' 再送間隔 
                    If Not chkDefineItem(.IntervalOfReDial, objDefObject.CircuitParameter.IntervalOfReDial) Then
                        setErrorItem(Fixed.FAX.CircuitParameter_IntervalOfReDial)
                    End If
                    ' 受信接続優先回線の自動切替

                    If Not chkDefineItem(.AutoCircuitChange, objDefObject.CircuitParameter.AutoCircuitChange) Then
                        setErrorItem(Fixed.FAX.CircuitParameter_AutoCircuitChange)
                    End If

                    ' Inside this block .Sound and .CallTime belong to OuterTelephone and are
                    ' matched against the definition's CircuitParameter.OuterTelephone path.
                    With .OuterTelephone

                        ' 外部通話
                        If Not chkDefineItem(.Sound, objDefObject.CircuitParameter.OuterTelephone.Sound) Then
                            setErrorItem(Fixed.FAX.CircuitParameter_OuterTelephone_Sound)
                        End If
                        ' 通話時間
                        If Not chkDefineItem(.CallTime, objDefObject.CircuitParameter.OuterTelephone.CallTime) Then
                            setErrorItem(Fixed.FAX.CircuitParameter_OuterTelephone_CallTime)
                        End If
                    End With

                    ' 電話応答設定
                    If Not chkDefineItem(.AnsweringDevice, objDefObject.CircuitParameter.AnsweringDevice) Then
                        ' The check just above runs after the OuterTelephone block has closed, so
                        ' the value it reads is CircuitParameter.AnsweringDevice, not a member of
                        ' OuterTelephone.
                        setErrorItem(Fixed.FAX.CircuitParameter_AnsweringDevice)
                    End If


                    ' Monitor sound has two settings, enable and volume, each checked and reported
                    ' on its own.
                    With .CircuitMonitorSound

                        ' モニター音設定
                        If Not chkDefineItem(.Enable, objDefObject.CircuitParameter.CircuitMonitorSound.Enable) Then
                            setErrorItem(Fixed.FAX.CircuitParameter_CircuitMonitorSound_Enable)
                        End If
                        ' ボリューム
                        If Not chkDefineItem(.Volume, objDefObject.CircuitParameter.CircuitMonitorSound.Volume) Then
                            setErrorItem(Fixed.FAX.CircuitParameter_CircuitMonitorSound_Volume)
                        End If
                    End With
                End With

                ' Send/receive mode is the largest group. Its nested PaperSelect and BoxError
                ' blocks are checked in place, between the flat settings around them.
                With .SendReceiveMode

                    ' 送信方式
                    If Not chkDefineItem(.SendMode, objDefObject.SendReceiveMode.SendMode) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_SendMode)
                    End If
                    ' 受信方式
                    If Not chkDefineItem(.ReceiveMode, objDefObject.SendReceiveMode.ReceiveMode) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_ReceiveMode)
                    End If
                    ' 排出トレイ
                    If Not chkDefineItem(.OutputTray, objDefObject.SendReceiveMode.OutputTray) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_OutputTray)
                    End If

                    ' パワーセービング 
                    If Not chkDefineItem(.PowerSave, objDefObject.SendReceiveMode.PowerSave) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_PowerSave)
                    End If
                    ' インチ紙の有無
                    If Not chkDefineItem(.InchPaper, objDefObject.SendReceiveMode.InchPaper) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_InchPaper)
                    End If
                    ' The checked .Type is compared against the definition member TypeInfo, so the
                    ' two sides use different names for this pair.
                    With .PaperSelect

                        '  用紙選択
                        If Not chkDefineItem(.Type, objDefObject.SendReceiveMode.PaperSelect.TypeInfo) Then
                            setErrorItem(Fixed.FAX.SendReceiveMode_PaperSelect_Type)
                        End If
                        ' サイズコード
                        If Not chkDefineItem(.SizeCode, objDefObject.SendReceiveMode.PaperSelect.SizeCode) Then
                            setErrorItem(Fixed.FAX.SendReceiveMode_PaperSelect_SizeCode)
                        End If
                    End With
                    ' 縮小限度
                    If Not chkDefineItem(.MinimumMagnification, objDefObject.SendReceiveMode.MinimumMagnification) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_MinimumMagnification)
                    End If
                    ' 文書分割
                    If Not chkDefineItem(.PageSplit, objDefObject.SendReceiveMode.PageSplit) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_PageSplit)
                    End If
                    ' 給紙トレイ設定
                    If Not chkDefineItem(.FeedTray, objDefObject.SendReceiveMode.FeedTray) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_FeedTray)
                    End If
                    ' ポーリングボックス内の消去
                    If Not chkDefineItem(.DeleteAfterPolling, objDefObject.SendReceiveMode.DeleteAfterPolling) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_DeleteAfterPolling)
                    End If
                    ' 部数 
                    If Not chkDefineItem(.Copies, objDefObject.SendReceiveMode.Copies) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_Copies)
                    End If
                    ' 拒否 
                    If Not chkDefineItem(.Refuse, objDefObject.SendReceiveMode.Refuse) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_Refuse)
                    End If
                    ' 標準両面設定
                    If Not chkDefineItem(.DuplexPrint, objDefObject.SendReceiveMode.DuplexPrint) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_DuplexPrint)
                    End If
                    ' BoxError holds two separate conditions, a four-digit box number and an
                    ' unregistered box, and each is validated and reported on its own.
                    With .BoxError

                        ' BOX指定 (指定DB数が4桁) 
                        If Not chkDefineItem(.Over4Digit, objDefObject.SendReceiveMode.BoxError.Over4Digit) Then
                            setErrorItem(Fixed.FAX.SendReceiveMode_BoxError_Over4Digit)
                        End If
                        ' BOX指定 (未登録ボックス)
                        If Not chkDefineItem(.UnregisteredBox, objDefObject.SendReceiveMode.BoxError.UnregisteredBox) Then
                            setErrorItem(Fixed.FAX.SendReceiveMode_BoxError_UnregisteredBox)
                        End If
                    End With
                    ' アドレス表示 
                    If Not chkDefineItem(.AddressCheckDisplay, objDefObject.SendReceiveMode.AddressCheckDisplay) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_AddressCheckDisplay)
                    End If
                    ' 複数回線送信禁止 
                    If Not chkDefineItem(.ProhibitMultiSend, objDefObject.SendReceiveMode.ProhibitMultiSend) Then
                        setErrorItem(Fixed.FAX.SendReceiveMode_ProhibitMultiSend)
                    End If
                End With

                '--------------------------------------------- 
                ' PBX情報
                '--------------------------------------------- 
                With .Pbx

                    ' 構内交換機を利用 
                    If Not chkDefineItem(.Enable, objDefObject.Pbx.Enable) Then
                        ' The PBX enable flag and the outside-line access code are validated
                        ' independently, so a failing access code is reported whether or not
                        ' Enable passes.
                        setErrorItem(Fixed.FAX.Pbx_Enable)
                    End If
                    ' 外線発信コード
                    If Not chkDefineItem(.OutlineAccessCode, objDefObject.Pbx.OutlineAccessCode) Then
                        setErrorItem(Fixed.FAX.Pbx_OutlineAccessCode)
                    End If

                End With

                ' Report group: eleven report and display settings, each compared with the
                ' definition member of the same name and reported under its own Report_ key.
                With .Report

                    ' 通信管理レポート 
                    If Not chkDefineItem(.CommunicationList, objDefObject.Report.CommunicationList) Then
                        setErrorItem(Fixed.FAX.Report_CommunicationList)
                    End If
                    ' 結果レポート 
                    If Not chkDefineItem(.Result, objDefObject.Report.Result) Then
                        setErrorItem(Fixed.FAX.Report_Result)
                    End If
                    ' 同報結果レポート
                    If Not chkDefineItem(.Sequential, objDefObject.Report.Sequential) Then
                        setErrorItem(Fixed.FAX.Report_Sequential)
                    End If
                    ' タイマー通信結果レポート
                    If Not chkDefineItem(.TimerReserve, objDefObject.Report.TimerReserve) Then
                        setErrorItem(Fixed.FAX.Report_TimerReserve)
                    End If
                    ' 親展受信レポート 
                    If Not chkDefineItem(.Confidential, objDefObject.Report.Confidential) Then
                        setErrorItem(Fixed.FAX.Report_Confidential)
                    End If
                    ' SUB-ADDRESS（通信管理レポートへの印字）
                    If Not chkDefineItem(.Board, objDefObject.Report.Board) Then
                        setErrorItem(Fixed.FAX.Report_Board)
                    End If
                    ' 中継配信結果レポート
                    If Not chkDefineItem(.RelayResult, objDefObject.Report.RelayResult) Then
                        setErrorItem(Fixed.FAX.Report_RelayResult)
                    End If
                    ' 中継配信原稿を受信
                    If Not chkDefineItem(.RelayAccept, objDefObject.Report.RelayAccept) Then
                        setErrorItem(Fixed.FAX.Report_RelayAccept)
                    End If
                    ' PCFAX受信エラーレポート 
                    If Not chkDefineItem(.PcFaxError, objDefObject.Report.PcFaxError) Then
                        setErrorItem(Fixed.FAX.Report_PcFaxError)
                    End If
                    ' 同報レポート
                    If Not chkDefineItem(.Broadcast, objDefObject.Report.Broadcast) Then
                        setErrorItem(Fixed.FAX.Report_Broadcast)
                    End If
                    ' 送信結果画面表示 
                    If Not chkDefineItem(.ShowSendResult, objDefObject.Report.ShowSendResult) Then
                        setErrorItem(Fixed.FAX.Report_ShowSendResult)
                    End If
                End With

                ' 機能情報
                With .FunctionInfo

                    ' Fコード設定 
                    If Not chkDefineItem(.FCode, objDefObject.FunctionInfo.FCode) Then
                        ' Settings read from FunctionInfo report under keys prefixed Function_
                        ' rather than FunctionInfo_.
                        setErrorItem(Fixed.FAX.Function_FCode)
                    End If
                    ' 番号表示 
                    If Not chkDefineItem(.NumberDisplay, objDefObject.FunctionInfo.NumberDisplay) Then
                        setErrorItem(Fixed.FAX.Function_NumberDisplay)
                    End If
                    ' 名前表示 
                    If Not chkDefineItem(.NameDisplay, objDefObject.FunctionInfo.NameDisplay) Then
                        setErrorItem(Fixed.FAX.Function_NameDisplay)
                    End If
                    ' バインド 
                    If Not chkDefineItem(.Bind, objDefObject.FunctionInfo.Bind) Then
                        setErrorItem(Fixed.FAX.Function_Bind)
                    End If
                End With

                ' 転送情報
                With .Forwarding

                    ' 回線タイプ設定 
                    If Not chkDefineItem(.LineType, objDefObject.Forwarding.LineType) Then
                        setErrorItem(Fixed.FAX.Forwarding_LineType)
                    End If

                    ' 転送先の設定 
                    If Not chkDefineItem(.ToInfo, objDefObject.Forwarding.ToInfo) Then
                        ' The checked ToInfo setting reports under the key Forwarding_To.
                        setErrorItem(Fixed.FAX.Forwarding_To)
                    End If

                    ' 転送条件
                    If Not chkDefineItem(.Condition, objDefObject.Forwarding.Condition) Then
                        setErrorItem(Fixed.FAX.Forwarding_Condition)
                    End If
                End With

                ' Dial-in group: the enable flag and the three numbers (FAX, telephone and PC-FAX)
                ' are each checked and reported separately.
                With .DialIn

                    ' ダイヤルイン有効 
                    If Not chkDefineItem(.Enable, objDefObject.DialIn.Enable) Then
                        setErrorItem(Fixed.FAX.DialIn_Enable)
                    End If
                    ' FAX番号 
                    If Not chkDefineItem(.FaxNo, objDefObject.DialIn.FaxNo) Then
                        setErrorItem(Fixed.FAX.DialIn_FaxNo)
                    End If
                    ' 電話番号 
                    If Not chkDefineItem(.TelNo, objDefObject.DialIn.TelNo) Then
                        setErrorItem(Fixed.FAX.DialIn_TelNo)
                    End If
                    ' PCFaxの受信番号設定
                    If Not chkDefineItem(.PcFaxNo, objDefObject.DialIn.PcFaxNo) Then
                        setErrorItem(Fixed.FAX.DialIn_PcFaxNo)
                    End If
                End With

                With .RemoteOn

                    ' リモートON有効 
                    If Not chkDefineItem(.Enable, objDefObject.RemoteOn.Enable) Then
                        ' Remote-on settings: the enable flag and No. each have their own key.
                        setErrorItem(Fixed.FAX.RemoteOn_Enable)
                    End If
                    ' No.
                    If Not chkDefineItem(.No, objDefObject.RemoteOn.No) Then
                        setErrorItem(Fixed.FAX.RemoteOn_No)
                    End If
                End With

                ' Memory receive has a single setting to check.
                With .MemoryReceive

                    ' 受信指定 
                    If Not chkDefineItem(.ReceiveOn, objDefObject.MemoryReceive.ReceiveOn) Then
                        setErrorItem(Fixed.FAX.MemoryReceive_ReceiveOn)
                    End If
                End With

                ' Resend settings: the enable flag and the keep time are checked separately.
                With .Resend

                    ' 再送信 
                    If Not chkDefineItem(.Enable, objDefObject.Resend.Enable) Then
                        setErrorItem(Fixed.FAX.Resend_Enable)
                    End If
                    ' 保管時間 
                    If Not chkDefineItem(.KeepTime, objDefObject.Resend.KeepTime) Then
                        setErrorItem(Fixed.FAX.Resend_KeepTime)
                    End If
                End With

                ' 閉域受信情報
                With .CloseReceive

                    ' 閉域受信指定 
                    If Not chkDefineItem(.CloseOn, objDefObject.CloseReceive.CloseOn) Then
                        ' Closed-network receive: the on flag and the password are each compared
                        ' with the definition independently.
                        setErrorItem(Fixed.FAX.CloseReceive_CloseOn)
                    End If
                    ' パスワード 
                    If Not chkDefineItem(.Password, objDefObject.CloseReceive.Password) Then
                        setErrorItem(Fixed.FAX.CloseReceive_Password)
                    End If

                End With

                ' The multi-line settings form their own subtree, and only a subset of the
                ' main-line checks is repeated for it.
                With .MultiLinesSetting
                    ' This CircuitParameter is the one under MultiLinesSetting, not the top-level
                    ' group checked earlier. Only dial type, number of lines and monitor-sound
                    ' enable are validated for it, and each failure uses a MultiLinesSetting_ key.
                    With .CircuitParameter

                        ' 送出方式
                        If Not chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_CircuitParameter_DialType)
                        End If
                        ' 回線数設定
                        If Not chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_CircuitParameter_NumberOfReceive)
                        End If

                        With .CircuitMonitorSound

                            ' モニター音設定
                            If Not chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) Then
                                setErrorItem(Fixed.FAX.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable)
                            End If

                        End With
                    End With ' CircuitParameter

                    ' The checked object's MultiLinesFunction is paired with the definition's
                    ' MultiLinesSetting.FunctionInfo, and its errors use
                    ' MultiLinesSetting_Function_ keys.
                    With .MultiLinesFunction

                        ' PC FAX機能
                        If Not chkDefineItem(.PcFaxSetting, objDefObject.MultiLinesSetting.FunctionInfo.PcFaxSetting) Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_Function_PcFaxSetting)
                        End If
                        ' 番号表示
                        If Not chkDefineItem(.NumberDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_Function_NumberDisplay)
                        End If
                        ' 名前表示
                        If Not chkDefineItem(.NameDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NameDisplay) Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_Function_NameDisplay)
                        End If
                    End With
                    ' Only the Line2 setting is checked under LineSetting.
                    With .LineSetting

                        ' Line2設定
                        If Not chkDefineItem(.Line2Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) Then
                            setErrorItem(Fixed.FAX.MultiLinesSetting_LineSetting_Line2Setting)
                        End If
                    End With

                    ' マルチ回線IDを有効にする
                    If Not chkDefineItem(.MultiLinesFaxID, objDefObject.MultiLinesSetting.MultiLinesFaxID) Then
                        ' This is the last check of the method. It reads the multi-line FAX ID
                        ' flag directly from MultiLinesSetting after all of that group's nested
                        ' blocks have closed.
                        setErrorItem(Fixed.FAX.MultiLinesSetting_MultiLinesFaxID)
                    End If
                End With
            End With

            ' The result depends only on whether the shared list holds anything after every check
            ' has run: any entry gives False, and an empty list gives True. Callers that need the
            ' detail read Validater.ErrorLists afterwards, before any further validation clears
            ' it.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            ' This line is reached only when the list is empty.
            Return True

        End Function

        ''' <summary>
        ''' FAX送信元を区分選択複数の場合
        ''' </summary>
        ''' <param name="objCheckObject">検証する親クラス</param>
        ''' <param name="objDefObject">定義の親クラス</param>
        ''' <returns>エラーがなければTrue</returns>
        ''' <remarks>FAX送信元を区分選択複数の場合</remarks>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo, _
                            ByVal objDefObject As Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxSenderInfo) As Boolean

            ' As in the other overload, the shared list is reset here, so calling this after the
            ' full validation discards that validation's errors.
            Validater.ErrorLists.Clear()

            ' Checks one sender entry against a definition passed in directly, rather than through
            ' the shared FaxSenderInfoList.FaxSenderInfo path used by the main overload.
            With objCheckObject

                ' ユーザ選択項目
                If Not chkDefineItem(.Index, objDefObject.Index) Then
                    ' Index, Entry and Name all pass the same FaxID_Name key, so the key does not
                    ' reveal which of the three fields failed.
                    setErrorItem(Fixed.FAX.FaxID_Name)
                End If
                If Not chkDefineItem(.Entry, objDefObject.Entry) Then
                    setErrorItem(Fixed.FAX.FaxID_Name)
                End If
                If Not chkDefineItem(.Name, objDefObject.Name) Then
                    setErrorItem(Fixed.FAX.FaxID_Name)
                End If
            End With

            ' The method returns False exactly when Validater.ErrorLists holds anything after the
            ' three checks, and True otherwise.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class
End Namespace
