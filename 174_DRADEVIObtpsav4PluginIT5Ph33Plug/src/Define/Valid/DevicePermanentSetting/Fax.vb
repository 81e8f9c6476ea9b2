' Checks each item of a permanent fax setting object (CPermanentFax) against the matching item of
' a definition object (CFax) and reports whether all of them passed. Each item goes to
' chkDefineItem with the checked value first and its definition second. A False result passes a
' fixed FAX error constant to setErrorItem, and checking carries on, so one call reaches every
' item. Both Valids overloads first clear the shared Validater.ErrorLists and at the end return
' True only when that list is empty, so the list holds the result of the most recent call and must
' be read before the next call. The second overload runs the sender entry checks for a single
' entry.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DevicePermanentSetting

Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' Holds no state of its own: both overloads are Shared, take the checked object and its
    ''' definition as arguments, and leave their findings in Validater.ErrorLists, which every call
    ''' empties first.
    ''' </summary>
    Public Class Fax
        Inherits CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As CPermanentFax, ByVal objDefObject As CFax) As Boolean

            ' Emptied first because the result is read from this shared list at the end; entries
            ' left by an earlier call of either overload would otherwise make this call return
            ' False even when every item here passes.
            Validater.ErrorLists.Clear()

            ' Loop counter for the sender name list, the only repeated group in this method; every
            ' other item is checked exactly once.
            Dim intIndex As Integer

            ' Inside this block and the nested ones, a leading dot refers to the checked object,
            ' or to the member named by the innermost With. The definition side is always written
            ' out in full from objDefObject, so when a check is added both paths must be kept
            ' pointing at the same item by hand.
            With objCheckObject

                '----------------------------------------------------------------------
                'Fax/FAX No./E-mail address
                '----------------------------------------------------------------------

                'Common Settings/Fax Basic/FAX No./E-mail address/FaxID
                With .FaxID

                    'ID
                    If chkDefineItem(.ID, objDefObject.FaxID.ID) = False Then
                        ' A failed check does not leave the method: setErrorItem is called and
                        ' checking continues with the next item, so a single call reaches every
                        ' failing item rather than stopping at the first.
                        setErrorItem(Constant.Fixed.FAX.FaxID_ID)
                    End If
                End With

                'Common Settings/Fax Basic
                With .FaxSender

                    'Sender Name
                    If chkDefineItem(.DefaultVal, objDefObject.FaxSender.DefaultVal) = False Then
                        ' The default sender name reports under the same FaxID_NameList constant
                        ' as the name list entries below, so an error under that constant can come
                        ' from the default value or from any entry.
                        setErrorItem(Constant.Fixed.FAX.FaxID_NameList)
                    End If

                    'FaxSender
                    For intIndex = 0 To .FaxSenderInfoList.Count - 1

                        ' Every entry in the checked list is compared against one single
                        ' FaxSenderInfo definition, not a list of definitions, so all entries must
                        ' meet the same rule. With three entries the loop runs for indexes 0, 1
                        ' and 2 and makes nine checks. With an empty list the upper bound is Count
                        ' - 1 = -1, the body never runs, and no entry error can arise.
                        If chkDefineItem(.FaxSenderInfoList.Item(intIndex).Index, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Index) = False Then
                            ' Index, Entry and Name failures of any entry all pass FaxID_NameList,
                            ' so the constant names the list as a whole, not which entry or field
                            ' failed. The second Valids overload runs these same three checks for
                            ' one entry at a time.
                            setErrorItem(Constant.Fixed.FAX.FaxID_NameList)
                        End If

                        ' Entry is checked regardless of whether Index passed, so one entry can
                        ' lead to up to three setErrorItem calls in one pass, all with the same
                        ' constant.
                        If chkDefineItem(.FaxSenderInfoList.Item(intIndex).Entry, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Entry) = False Then
                            setErrorItem(Constant.Fixed.FAX.FaxID_NameList)
                        End If

                        If chkDefineItem(.FaxSenderInfoList.Item(intIndex).Name, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name) = False Then
                            setErrorItem(Constant.Fixed.FAX.FaxID_NameList)
                        End If

                    Next

                End With ' Common Settings/Fax Basic

                '----------------------------------------------------------------------
                'Fax/Information
                '----------------------------------------------------------------------
                With .Information

                    'TTI
                    If chkDefineItem(.Tti, objDefObject.Information.Tti) = False Then
                        ' Each information item reports under its own constant, so unlike the
                        ' sender names a failure here identifies TTI, RTI or receiver name
                        ' printing separately.
                        setErrorItem(Constant.Fixed.FAX.Information_Tti)
                    End If

                    'RTI
                    If chkDefineItem(.Rti, objDefObject.Information.Rti) = False Then
                        setErrorItem(Constant.Fixed.FAX.Information_Rti)
                    End If

                    'PrintReceiversName
                    If chkDefineItem(.PrintReceiversName, objDefObject.Information.PrintReceiversName) = False Then
                        setErrorItem(Constant.Fixed.FAX.Information_PrintReceiversName)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Basic/Circuut Parameter
                '----------------------------------------------------------------------

                With .CircuitParameter

                    'Dial Mode/Pulse/Tone
                    If chkDefineItem(.DialType, objDefObject.CircuitParameter.DialType) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_DialType)
                    End If

                    'Receive Type
                    If chkDefineItem(.ReceiveType, objDefObject.CircuitParameter.ReceiveType) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_ReceiveType)
                    End If

                    'Ring Pattern
                    If chkDefineItem(.RingPattern, objDefObject.CircuitParameter.RingPattern) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_RingPattern)
                    End If

                    'Number of Receive Times
                    If chkDefineItem(.NumberOfReceive, objDefObject.CircuitParameter.NumberOfReceive) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_NumberOfReceive)
                    End If

                    'Time of Receive
                    If chkDefineItem(.TimeOfReceive, objDefObject.CircuitParameter.TimeOfReceive) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_TimeOfReceive)
                    End If

                    'Number of re-dial
                    If chkDefineItem(.NumberOfReDial, objDefObject.CircuitParameter.NumberOfReDial) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_NumberOfReDial)
                    End If

                    'Interval of re-dial
                    If chkDefineItem(.IntervalOfReDial, objDefObject.CircuitParameter.IntervalOfReDial) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_IntervalOfReDial)
                    End If

                    'Auto circuit change
                    If chkDefineItem(.AutoCircuitChange, objDefObject.CircuitParameter.AutoCircuitChange) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_AutoCircuitChange)
                    End If

                    'Outer telephone

                    With .OuterTelephone

                        'Sound
                        If chkDefineItem(.Sound, objDefObject.CircuitParameter.OuterTelephone.Sound) = False Then
                            ' OuterTelephone is a nested group: the leading dot now refers to the
                            ' checked object's CircuitParameter.OuterTelephone, while the
                            ' definition path repeats CircuitParameter.OuterTelephone in full.
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_OuterTelephone_Sound)
                        End If

                        'Call time
                        If chkDefineItem(.CallTime, objDefObject.CircuitParameter.OuterTelephone.CallTime) = False Then
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_OuterTelephone_CallTime)
                        End If

                    End With

                    'Answering device
                    If chkDefineItem(.AnsweringDevice, objDefObject.CircuitParameter.AnsweringDevice) = False Then
                        ' After the nested End With the leading dot refers to CircuitParameter
                        ' again, so AnsweringDevice is read from the circuit parameter group, not
                        ' from OuterTelephone.
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_AnsweringDevice)
                    End If

                    'Circuuit Monitor Sound
                    With .CircuitMonitorSound

                        'Enable
                        If chkDefineItem(.Enable, objDefObject.CircuitParameter.CircuitMonitorSound.Enable) = False Then
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_CircuitMonitorSound_Enable)
                        End If

                        'Receive Volume
                        If chkDefineItem(.ReceiveVolume, objDefObject.CircuitParameter.CircuitMonitorSound.ReceiveVolume) = False Then
                            ' Receive volume and send volume both report under the single
                            ' CircuitParameter_CircuitMonitorSound_Volume constant, so that error
                            ' does not say which of the two volumes failed.
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_CircuitMonitorSound_Volume)
                        End If

                        'Send Volume
                        If chkDefineItem(.SendVolume, objDefObject.CircuitParameter.CircuitMonitorSound.SendVolume) = False Then
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_CircuitMonitorSound_Volume)
                        End If

                    End With

                    'Manual Reception
                    If chkDefineItem(.ManualReceptionV34, objDefObject.CircuitParameter.ManualReceptionV34) = False Then
                        ' ManualReceptionV34 and ExternalPhoneSeparation are read from
                        ' CircuitParameter again, because the CircuitMonitorSound block has ended.
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_ManualReceptionV34)
                    End If

                    'External phone separation
                    If chkDefineItem(.ExternalPhoneSeparation, objDefObject.CircuitParameter.ExternalPhoneSeparation) = False Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_ExternalPhoneSeparation)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Basic/Send/Receive Mode
                '----------------------------------------------------------------------

                With .SendReceiveMode

                    'Send mode
                    If chkDefineItem(.SendMode, objDefObject.SendReceiveMode.SendMode) = False Then
                        ' Every item of the send/receive mode group, including the nested
                        ' PaperSelect and BoxError items, reports under a constant of its own,
                        ' unlike the sender names and monitor volumes above.
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_SendMode)
                    End If

                    'ReceiveMode
                    If chkDefineItem(.ReceiveMode, objDefObject.SendReceiveMode.ReceiveMode) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_ReceiveMode)
                    End If

                    'Output tray
                    If chkDefineItem(.OutputTray, objDefObject.SendReceiveMode.OutputTray) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_OutputTray)
                    End If

                    'Power save
                    If chkDefineItem(.PowerSave, objDefObject.SendReceiveMode.PowerSave) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PowerSave)
                    End If

                    'Use inch paper
                    If chkDefineItem(.InchPaper, objDefObject.SendReceiveMode.InchPaper) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_InchPaper)
                    End If

                    'Paper type/size
                    With .PaperSelect

                        'Type
                        If chkDefineItem(.Type, objDefObject.SendReceiveMode.PaperSelect.TypeInfo) = False Then
                            ' The checked Type is paired with the definition's TypeInfo member.
                            ' The two object models use different names here, so the pairing has
                            ' to be kept by hand when either side changes.
                            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PaperSelect_Type)
                        End If

                        'Size
                        If chkDefineItem(.SizeCode, objDefObject.SendReceiveMode.PaperSelect.SizeCode) = False Then
                            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PaperSelect_SizeCode)
                        End If

                    End With

                    'Minimum magnification
                    If chkDefineItem(.MinimumMagnification, objDefObject.SendReceiveMode.MinimumMagnification) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_MinimumMagnification)
                    End If

                    'Page split
                    If chkDefineItem(.PageSplit, objDefObject.SendReceiveMode.PageSplit) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PageSplit)
                    End If

                    'feed tray
                    If chkDefineItem(.FeedTray, objDefObject.SendReceiveMode.FeedTray) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_FeedTray)
                    End If

                    'Delete after polling
                    If chkDefineItem(.DeleteAfterPolling, objDefObject.SendReceiveMode.DeleteAfterPolling) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_DeleteAfterPolling)
                    End If

                    'Copies 
                    If chkDefineItem(.Copies, objDefObject.SendReceiveMode.Copies) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_Copies)
                    End If

                    'Refuse
                    If chkDefineItem(.Refuse, objDefObject.SendReceiveMode.Refuse) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_Refuse)
                    End If

                    'Duplex print
                    If chkDefineItem(.DuplexPrint, objDefObject.SendReceiveMode.DuplexPrint) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_DuplexPrint)
                    End If

                    'Device action when sending to many 4Digit,UnregisteredBox
                    With .BoxError

                        'Over 4 Digit
                        If chkDefineItem(.Over4Digit, objDefObject.SendReceiveMode.BoxError.Over4Digit) = False Then
                            ' BoxError is nested under SendReceiveMode on both sides, so its
                            ' definition path runs through SendReceiveMode.BoxError, matching the
                            ' nested With on the checked side.
                            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_BoxError_Over4Digit)
                        End If

                        'Unregistered box
                        If chkDefineItem(.UnregisteredBox, objDefObject.SendReceiveMode.BoxError.UnregisteredBox) = False Then
                            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_BoxError_UnregisteredBox)
                        End If

                    End With

                    'Address check display
                    If chkDefineItem(.AddressCheckDisplay, objDefObject.SendReceiveMode.AddressCheckDisplay) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_AddressCheckDisplay)
                    End If

                    'Limit to PC fax sending to multiple recipients
                    If chkDefineItem(.ProhibitMultiSend, objDefObject.SendReceiveMode.ProhibitMultiSend) = False Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_ProhibitMultiSend)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Basic/PBX
                '----------------------------------------------------------------------

                With .Pbx

                    'Enable
                    If chkDefineItem(.Enable, objDefObject.Pbx.Enable) = False Then
                        ' PBX Enable and the outline access code are checked independently, so the
                        ' access code is still checked and can still fail when Enable has already
                        ' failed, and the other way round.
                        setErrorItem(Constant.Fixed.FAX.Pbx_Enable)
                    End If

                    'Outline access code
                    If chkDefineItem(.OutlineAccessCode, objDefObject.Pbx.OutlineAccessCode) = False Then
                        setErrorItem(Constant.Fixed.FAX.Pbx_OutlineAccessCode)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Function/Report
                '----------------------------------------------------------------------

                With .Report

                    'Communication list
                    If chkDefineItem(.CommunicationList, objDefObject.Report.CommunicationList) = False Then
                        ' The report group is a flat list of eleven items, each compared directly
                        ' against objDefObject.Report and each with a constant of its own.
                        setErrorItem(Constant.Fixed.FAX.Report_CommunicationList)
                    End If

                    'Result
                    If chkDefineItem(.Result, objDefObject.Report.Result) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_Result)
                    End If

                    '(Answer) Sequential  
                    If chkDefineItem(.Sequential, objDefObject.Report.Sequential) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_Sequential)
                    End If

                    'Timer Reserve
                    If chkDefineItem(.TimerReserve, objDefObject.Report.TimerReserve) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_TimerReserve)
                    End If

                    'Confidential
                    If chkDefineItem(.Confidential, objDefObject.Report.Confidential) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_Confidential)
                    End If

                    'Board
                    If chkDefineItem(.Board, objDefObject.Report.Board) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_Board)
                    End If

                    'Relay result
                    If chkDefineItem(.RelayResult, objDefObject.Report.RelayResult) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_RelayResult)
                    End If

                    'Relay accept
                    If chkDefineItem(.RelayAccept, objDefObject.Report.RelayAccept) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_RelayAccept)
                    End If

                    'PC fax error
                    If chkDefineItem(.PcFaxError, objDefObject.Report.PcFaxError) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_PcFaxError)
                    End If

                    'Broadcast
                    If chkDefineItem(.Broadcast, objDefObject.Report.Broadcast) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_Broadcast)
                    End If

                    'Show the result screen when the transmissions are completed
                    If chkDefineItem(.ShowSendResult, objDefObject.Report.ShowSendResult) = False Then
                        setErrorItem(Constant.Fixed.FAX.Report_ShowSendResult)
                    End If
                End With

                '----------------------------------------------------------------------
                'Fax/Function/Function Information
                '----------------------------------------------------------------------

                With .FunctionInfo

                    'FCode
                    If chkDefineItem(.FCode, objDefObject.FunctionInfo.FCode) = False Then
                        setErrorItem(Constant.Fixed.FAX.Function_FCode)
                    End If

                    'Number display
                    If chkDefineItem(.NumberDisplay, objDefObject.FunctionInfo.NumberDisplay) = False Then
                        setErrorItem(Constant.Fixed.FAX.Function_NumberDisplay)
                    End If

                    'Name display
                    If chkDefineItem(.NameDisplay, objDefObject.FunctionInfo.NameDisplay) = False Then
                        setErrorItem(Constant.Fixed.FAX.Function_NameDisplay)
                    End If

                    'Bind
                    If chkDefineItem(.Bind, objDefObject.FunctionInfo.Bind) = False Then
                        setErrorItem(Constant.Fixed.FAX.Function_Bind)
                    End If

                    '------------------------------------
                    'Fax/Function/Box/Send Auth. Password
                    '------------------------------------
                    'Password
                    If chkDefineItem(.SendAuthPassword.Password, objDefObject.FunctionInfo.SendAuthPassword.Password) = False Then
                        ' The send authentication password is reached through SendAuthPassword on
                        ' both sides without a With block of its own. Password is the only member
                        ' of that group that is checked.
                        setErrorItem(Constant.Fixed.FAX.Function_SendAuthPassword)
                    End If
                End With

                '----------------------------------------------------------------------
                'Fax/Function/Forwarding
                '----------------------------------------------------------------------

                With .Forwarding

                    'Lire
                    If chkDefineItem(.LineType, objDefObject.Forwarding.LineType) = False Then
                        setErrorItem(Constant.Fixed.FAX.Forwarding_LineType)
                    End If

                    'To-Important UserInfo
                    If chkDefineItem(.ToInfo, objDefObject.Forwarding.ToInfo) = False Then
                        ' ToInfo is passed to chkDefineItem as one item against the definition's
                        ' ToInfo and reports under Forwarding_To, whose name differs from the
                        ' member's.
                        setErrorItem(Constant.Fixed.FAX.Forwarding_To)
                    End If

                    'Condition
                    If chkDefineItem(.Condition, objDefObject.Forwarding.Condition) = False Then
                        setErrorItem(Constant.Fixed.FAX.Forwarding_Condition)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Function/Dial-in
                '----------------------------------------------------------------------

                With .DialIn

                    'Enable
                    If chkDefineItem(.Enable, objDefObject.DialIn.Enable) = False Then
                        ' Dial-in Enable and the three numbers are checked independently. The fax,
                        ' phone and PC fax numbers are still checked when Enable fails.
                        setErrorItem(Constant.Fixed.FAX.DialIn_Enable)
                    End If

                    'Fax No.
                    If chkDefineItem(.FaxNo, objDefObject.DialIn.FaxNo) = False Then
                        setErrorItem(Constant.Fixed.FAX.DialIn_FaxNo)
                    End If

                    'Tel No.
                    If chkDefineItem(.TelNo, objDefObject.DialIn.TelNo) = False Then
                        setErrorItem(Constant.Fixed.FAX.DialIn_TelNo)
                    End If

                    'PcFax No.
                    If chkDefineItem(.PcFaxNo, objDefObject.DialIn.PcFaxNo) = False Then
                        setErrorItem(Constant.Fixed.FAX.DialIn_PcFaxNo)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Function/Remote On
                '----------------------------------------------------------------------

                With .RemoteOn

                    'Enable
                    If chkDefineItem(.Enable, objDefObject.RemoteOn.Enable) = False Then
                        setErrorItem(Constant.Fixed.FAX.RemoteOn_Enable)
                    End If

                    'No.
                    If chkDefineItem(.No, objDefObject.RemoteOn.No) = False Then
                        ' Remote on has two items, Enable and No., each with its own constant. As
                        ' elsewhere, No. is checked whatever Enable's result.
                        setErrorItem(Constant.Fixed.FAX.RemoteOn_No)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Function/Memory Receive
                '----------------------------------------------------------------------

                With .MemoryReceive

                    'On
                    If chkDefineItem(.ReceiveOn, objDefObject.MemoryReceive.ReceiveOn) = False Then
                        ' ReceiveOn is the only item checked for memory reception.
                        setErrorItem(Constant.Fixed.FAX.MemoryReceive_ReceiveOn)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Function/Resend
                '----------------------------------------------------------------------

                With .Resend

                    'Enable
                    If chkDefineItem(.Enable, objDefObject.Resend.Enable) = False Then
                        setErrorItem(Constant.Fixed.FAX.Resend_Enable)
                    End If

                    ' Keep time
                    If chkDefineItem(.KeepTime, objDefObject.Resend.KeepTime) = False Then
                        ' KeepTime is checked even when Enable fails, like every other pair in
                        ' this method.
                        setErrorItem(Constant.Fixed.FAX.Resend_KeepTime)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Function/Receive
                '----------------------------------------------------------------------

                With .CloseReceive

                    'On
                    If chkDefineItem(.CloseOn, objDefObject.CloseReceive.CloseOn) = False Then
                        setErrorItem(Constant.Fixed.FAX.CloseReceive_CloseOn)
                    End If

                    'Password
                    If chkDefineItem(.Password, objDefObject.CloseReceive.Password) = False Then
                        ' The close-receive password goes through chkDefineItem like any other
                        ' item, with its own constant, so a failure here is reported apart from
                        ' CloseOn.
                        setErrorItem(Constant.Fixed.FAX.CloseReceive_Password)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Multi Lines Super G3 Fax Setting(Line2)/...
                '----------------------------------------------------------------------

                With .MultiLinesSetting

                    '   /Circuit Parameter
                    With .CircuitParameter

                        'Dial Mode/Pulse/Tone
                        If chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_DialType2)
                        End If

                        'Ring Pattern
                        If chkDefineItem(.RingPattern, objDefObject.MultiLinesSetting.CircuitParameter.RingPattern) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_RingPattern2)
                        End If

                        'Number of Receive Times
                        If chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_NumberOfReceive2)
                        End If

                        'Time of Receive
                        If chkDefineItem(.TimeOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.TimeOfReceive) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_TimeOfReceive2)
                        End If

                        'Circuuit Monitor Sound
                        With .CircuitMonitorSound

                            'Enable
                            If chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) = False Then
                                ' Enable is the only CircuitMonitorSound item checked for the
                                ' extra lines. The volumes are checked only for the main line
                                ' above.
                                setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable2)
                            End If

                        End With

                    End With

                    '    Function
                    With .MultiLinesFunction

                        'PcFax setting
                        If chkDefineItem(.PcFaxSetting, objDefObject.MultiLinesSetting.FunctionInfo.PcFaxSetting) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_PcFaxSetting)
                        End If

                        'Number display
                        If chkDefineItem(.NumberDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_NumberDisplay)
                        End If

                        'Number display
                        If chkDefineItem(.NumberDisplay3, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) = False Then
                            ' NumberDisplay3 and NumberDisplay4 are both compared against the
                            ' definition's single NumberDisplay, the same entry used for
                            ' NumberDisplay. All three lines meet one rule but report under
                            ' separate constants.
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_NumberDisplay3)
                        End If

                        'Number display
                        If chkDefineItem(.NumberDisplay4, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_NumberDisplay4)
                        End If

                        'Name display
                        If chkDefineItem(.NameDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NameDisplay) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_NameDisplay)
                        End If

                    End With

                    '    Line Setting
                    With .LineSetting

                        'Line2 setting
                        If chkDefineItem(.Line2Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_LineSetting_Line2Setting)
                        End If
                    End With

                    ' Fax ID (LineNo. 2 -)
                    If chkDefineItem(.MultiLinesFaxID, objDefObject.MultiLinesSetting.MultiLinesFaxID) = False Then
                        ' The multi-line fax ID is passed to chkDefineItem as one whole item, not
                        ' field by field, so one failure reports only MultiLinesFaxID2.
                        setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_MultiLinesFaxID2)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Multi Lines Fax Setting(Line3)/...
                '----------------------------------------------------------------------

                With .MultiLinesSetting

                    '   /Circuit Parameter
                    With .CircuitParameter3

                        'Dial Mode/Pulse/Tone
                        If chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_DialType3)
                        End If

                        'Ring Pattern
                        If chkDefineItem(.RingPattern, objDefObject.MultiLinesSetting.CircuitParameter.RingPattern) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_RingPattern3)
                        End If

                        'Number of Receive Times
                        If chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_NumberOfReceive3)
                        End If

                        'Time of Receive
                        If chkDefineItem(.TimeOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.TimeOfReceive) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_TimeOfReceive3)
                        End If

                        'Circuuit Monitor Sound
                        With .CircuitMonitorSound

                            'Enable
                            If chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) = False Then
                                setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable3)
                            End If

                        End With

                    End With

                    '    Line Setting
                    With .LineSetting

                        'Line3 setting
                        If chkDefineItem(.Line3Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_LineSetting_Line3Setting)
                        End If
                    End With

                    ' Fax ID (LineNo. 3 -)
                    If chkDefineItem(.MultiLinesFaxID3, objDefObject.MultiLinesSetting.MultiLinesFaxID) = False Then
                        setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_MultiLinesFaxID3)
                    End If

                End With

                '----------------------------------------------------------------------
                'Fax/Multi Lines Fax Setting(Line4)/...
                '----------------------------------------------------------------------

                With .MultiLinesSetting

                    '   /Circuit Parameter
                    With .CircuitParameter4

                        'Dial Mode/Pulse/Tone
                        If chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_DialType4)
                        End If

                        'Ring Pattern
                        If chkDefineItem(.RingPattern, objDefObject.MultiLinesSetting.CircuitParameter.RingPattern) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_RingPattern4)
                        End If

                        'Number of Receive Times
                        If chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_NumberOfReceive4)
                        End If

                        'Time of Receive
                        If chkDefineItem(.TimeOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.TimeOfReceive) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_TimeOfReceive4)
                        End If

                        'Circuuit Monitor Sound
                        With .CircuitMonitorSound

                            'Enable
                            If chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) = False Then
                                setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable4)
                            End If

                        End With

                    End With

                    '    Line Setting
                    With .LineSetting

                        'Line4 setting
                        If chkDefineItem(.Line4Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) = False Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_LineSetting_Line4Setting)
                        End If
                    End With

                    ' Fax ID (LineNo. 4 -)
                    If chkDefineItem(.MultiLinesFaxID4, objDefObject.MultiLinesSetting.MultiLinesFaxID) = False Then
                        setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_MultiLinesFaxID4)
                    End If

                End With

            End With

            ' The result depends only on the list count at this point. A count of 0 returns True,
            ' and any count above 0 returns False. The list is left filled so the caller can read
            ' the details until the next Valids call clears it.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' Runs the sender entry checks of the first overload for one entry: the same three fields,
        ''' the same kind of definition and the same FaxID_NameList constant. Both parameter types
        ''' are named CFaxSenderInfo, one from the data object namespace and one from the plugin
        ''' definition namespace, so both are written out in full to keep them apart.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo, _
                                      ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxSenderInfo) As Boolean

            ' Clears the shared list just as the first overload does. Calling this after the
            ' whole-object check discards that call's errors, so those must be read first. Calling
            ' it once per entry leaves only the last entry's errors in the list.
            Validater.ErrorLists.Clear()

            With objCheckObject

                'Fax/Basic/FaxID/FaxSender info
                'Index
                If chkDefineItem(.Index, objDefObject.Index) = False Then
                    ' Index, Entry and Name all pass the same constant, so a recorded error says
                    ' that this entry failed but not which field. A caller that checks entries one
                    ' by one learns which entry failed from the entry it passed in.
                    setErrorItem(Constant.Fixed.FAX.FaxID_NameList)
                End If

                'Entry
                If chkDefineItem(.Entry, objDefObject.Entry) = False Then
                    ' Entry is checked even when Index has failed, so up to three setErrorItem
                    ' calls can occur for one entry.
                    setErrorItem(Constant.Fixed.FAX.FaxID_NameList)
                End If

                'Name
                If chkDefineItem(.Name, objDefObject.Name) = False Then
                    setErrorItem(Constant.Fixed.FAX.FaxID_NameList)
                End If

            End With

            ' The result is read from the list count as in the first overload: 0 gives True,
            ' anything above 0 gives False.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

    End Class
End Namespace
