' Checks a permanent FAX settings object against a definition object of allowed values, item by
' item, and reports whether every item passed. The first Valids clears the common error list and
' walks every settings group of the checked object. For each item it calls the inherited
' chkDefineItem with the setting value and its matching definition, and records a failure through
' setErrorItem under a FAX error constant. The second Valids applies the same three checks to one
' sender-info entry. Both overloads decide their result only from Validater.ErrorLists after all
' checks, so a caller must read that list before the next call clears it.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.DevicePermanentSetting
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>FAX¤Î͸¥Áᥤ</summary>
    Public Class Fax
        Inherits CommonCheck

        ''' <summary>
        ''' Returns True only when Validater.ErrorLists is empty after every check. No check ends
        ''' the method early, and each failing item adds its own error constant, so one call
        ''' collects every failing item rather than only the first. Each check pairs a property of
        ''' objCheckObject with the same-named path under objDefObject, except where noted below.
        ''' Example: if only DialType and Copies fail, the list holds CircuitParameter_DialType and
        ''' SendReceiveMode_Copies, given that setErrorItem adds to that list, and the method
        ''' returns False.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As CPermanentFax, ByVal objDefObject As CFax) As Boolean

            ' Clearing first discards errors left by any earlier Valids call of either overload;
            ' without it a past failure would make this call return False. It also means this
            ' call's errors last only until the next Valids call.
            Validater.ErrorLists.Clear()

            '***************************************************************************
            ' FAX
            '***************************************************************************
            Dim index As Integer
            ' Nested With blocks make each leading dot refer to the innermost group of
            ' objCheckObject, while the definition side is always written as a full path from
            ' objDefObject, so the two sides are resolved independently of each other.
            With objCheckObject
                ' FAXID
                With .FaxID
                    ' In every chkDefineItem call in this file the checked value comes first and
                    ' its definition second; keep that order when adding items.
                    If Not chkDefineItem(.ID, objDefObject.FaxID.ID) Then
                        setErrorItem(Constant.Fixed.FAX.FaxID_ID)
                    End If
                End With

                ' ÁÇë¤êÒc»ù
                With .FaxSender
                    ' The sender default value is reported under FaxID_Name, the same constant
                    ' used for every sender list field below, so the error list cannot tell which
                    ' of these items failed.
                    If Not chkDefineItem(.DefaultVal, objDefObject.FaxSender.DefaultVal) Then
                        setErrorItem(Constant.Fixed.FAX.FaxID_Name)
                    End If

                    ' Every entry in the sender list is checked against the single FaxSenderInfo
                    ' definition, so all entries must satisfy the same rules. With an empty list
                    ' the bounds are 0 To -1 and the body never runs; with three entries index
                    ' takes 0, 1 and 2.
                    For index = 0 To (.FaxSenderInfoList.Count - 1)

                        ' Index
                        If Not chkDefineItem(.FaxSenderInfoList(index).Index, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Index) Then
                            ' A failing Index, Entry or Name in any entry calls setErrorItem with
                            ' FaxID_Name again; two bad entries give repeated calls with the same
                            ' constant, and whether repeats show up once or more depends on
                            ' setErrorItem.
                            setErrorItem(Constant.Fixed.FAX.FaxID_Name)
                        End If

                        ' Entry
                        If Not chkDefineItem(.FaxSenderInfoList(index).Entry, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Entry) Then
                            setErrorItem(Constant.Fixed.FAX.FaxID_Name)
                        End If

                        ' Name
                        If Not chkDefineItem(.FaxSenderInfoList(index).Name, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name) Then
                            setErrorItem(Constant.Fixed.FAX.FaxID_Name)
                        End If
                    Next

                End With

                ' ±§ÌX
                With .Information
                    ' TTIÁÇë¤êÒc»ù
                    If Not chkDefineItem(.Tti, objDefObject.Information.Tti) Then
                        ' Unlike the sender fields above, TTI and RTI each get their own constant,
                        ' so a failure here names the exact item.
                        setErrorItem(Constant.Fixed.FAX.Information_Tti)
                    End If

                    ' RTIÁÇë¤êÒc»ù
                    If Not chkDefineItem(.Rti, objDefObject.Information.Rti) Then
                        setErrorItem(Constant.Fixed.FAX.Information_Rti)
                    End If
                End With


                ' Circuit parameters are checked as flat items first, then through the nested
                ' OuterTelephone and CircuitMonitorSound groups, whose constants spell out the
                ' full path, such as CircuitParameter_OuterTelephone_Sound.
                With .CircuitParameter
                    ' DialType 
                    If Not chkDefineItem(.DialType, objDefObject.CircuitParameter.DialType) Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_DialType)
                    End If

                    ' ReceiveType 
                    If Not chkDefineItem(.ReceiveType, objDefObject.CircuitParameter.ReceiveType) Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_ReceiveType)
                    End If

                    ' NumberOfReceive 
                    If Not chkDefineItem(.NumberOfReceive, objDefObject.CircuitParameter.NumberOfReceive) Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_NumberOfReceive)
                    End If

                    ' NumberOfReDial 
                    If Not chkDefineItem(.NumberOfReDial, objDefObject.CircuitParameter.NumberOfReDial) Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_NumberOfReDial)
                    End If

                    ' IntervalOfReDial 
                    If Not chkDefineItem(.IntervalOfReDial, objDefObject.CircuitParameter.IntervalOfReDial) Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_IntervalOfReDial)
                    End If

                    ' AutoCircuitChange 
                    If Not chkDefineItem(.AutoCircuitChange, objDefObject.CircuitParameter.AutoCircuitChange) Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_AutoCircuitChange)
                    End If

                    ' Inside this nested With the leading dot refers to
                    ' CircuitParameter.OuterTelephone of the checked object, so the definition
                    ' path must name the same two levels.
                    With .OuterTelephone
                        ' Sound
                        If Not chkDefineItem(.Sound, objDefObject.CircuitParameter.OuterTelephone.Sound) Then
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_OuterTelephone_Sound)
                        End If
                        ' CallTime
                        If Not chkDefineItem(.CallTime, objDefObject.CircuitParameter.OuterTelephone.CallTime) Then
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_OuterTelephone_CallTime)
                        End If
                    End With

                    ' AnsweringDevice 
                    If Not chkDefineItem(.AnsweringDevice, objDefObject.CircuitParameter.AnsweringDevice) Then
                        setErrorItem(Constant.Fixed.FAX.CircuitParameter_AnsweringDevice)
                    End If

                    With .CircuitMonitorSound
                        ' Enable
                        If Not chkDefineItem(.Enable, objDefObject.CircuitParameter.CircuitMonitorSound.Enable) Then
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_CircuitMonitorSound_Enable)
                        End If
                        ' Volume
                        If Not chkDefineItem(.Volume, objDefObject.CircuitParameter.CircuitMonitorSound.Volume) Then
                            setErrorItem(Constant.Fixed.FAX.CircuitParameter_CircuitMonitorSound_Volume)
                        End If
                    End With
                End With


                ' »ÍÍMó¯×÷
                With .SendReceiveMode
                    ' SendMode
                    If Not chkDefineItem(.SendMode, objDefObject.SendReceiveMode.SendMode) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_SendMode)
                    End If
                    ' ReceiveMode
                    If Not chkDefineItem(.ReceiveMode, objDefObject.SendReceiveMode.ReceiveMode) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_ReceiveMode)
                    End If
                    ' OutputTray
                    If Not chkDefineItem(.OutputTray, objDefObject.SendReceiveMode.OutputTray) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_OutputTray)
                    End If
                    ' PowerSave
                    If Not chkDefineItem(.PowerSave, objDefObject.SendReceiveMode.PowerSave) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PowerSave)
                    End If
                    ' InchPaper
                    If Not chkDefineItem(.InchPaper, objDefObject.SendReceiveMode.InchPaper) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_InchPaper)
                    End If

                    With .PaperSelect
                        ' Type
                        If Not chkDefineItem(.Type, objDefObject.SendReceiveMode.PaperSelect.TypeInfo) Then
                            ' The Type value is compared with the definition's TypeInfo property,
                            ' not a property named Type, while the error constant keeps the Type
                            ' name.
                            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PaperSelect_Type)
                        End If

                        ' SizeCode
                        If Not chkDefineItem(.SizeCode, objDefObject.SendReceiveMode.PaperSelect.SizeCode) Then
                            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PaperSelect_SizeCode)
                        End If
                    End With

                    ' MinimumMagnification
                    If Not chkDefineItem(.MinimumMagnification, objDefObject.SendReceiveMode.MinimumMagnification) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_MinimumMagnification)
                    End If
                    ' PageSplit
                    If Not chkDefineItem(.PageSplit, objDefObject.SendReceiveMode.PageSplit) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PageSplit)
                    End If
                    ' FeedTray
                    If Not chkDefineItem(.FeedTray, objDefObject.SendReceiveMode.FeedTray) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_FeedTray)
                    End If
                    ' DeleteAfterPolling
                    If Not chkDefineItem(.DeleteAfterPolling, objDefObject.SendReceiveMode.DeleteAfterPolling) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_DeleteAfterPolling)
                    End If
                    ' Copies
                    If Not chkDefineItem(.Copies, objDefObject.SendReceiveMode.Copies) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_Copies)
                    End If
                    ' Refuse
                    If Not chkDefineItem(.Refuse, objDefObject.SendReceiveMode.Refuse) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_Refuse)
                    End If
                    ' DuplexPrint
                    If Not chkDefineItem(.DuplexPrint, objDefObject.SendReceiveMode.DuplexPrint) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_DuplexPrint)
                    End If

                    ' BoxError items sit under SendReceiveMode, so their constants carry both
                    ' group names.
                    With .BoxError
                        ' Over4Digit
                        If Not chkDefineItem(.Over4Digit, objDefObject.SendReceiveMode.BoxError.Over4Digit) Then
                            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_BoxError_Over4Digit)
                        End If
                        ' UnregisteredBox
                        If Not chkDefineItem(.UnregisteredBox, objDefObject.SendReceiveMode.BoxError.UnregisteredBox) Then
                            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_BoxError_UnregisteredBox)
                        End If
                    End With

                    ' AddressCheckDisplay
                    If Not chkDefineItem(.AddressCheckDisplay, objDefObject.SendReceiveMode.AddressCheckDisplay) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_AddressCheckDisplay)
                    End If
                    ' ProhibitMultiSend
                    If Not chkDefineItem(.ProhibitMultiSend, objDefObject.SendReceiveMode.ProhibitMultiSend) Then
                        setErrorItem(Constant.Fixed.FAX.SendReceiveMode_ProhibitMultiSend)
                    End If
                End With


                ' ‚¡
                With .Pbx
                    ' Enable
                    If Not chkDefineItem(.Enable, objDefObject.Pbx.Enable) Then
                        setErrorItem(Constant.Fixed.FAX.Pbx_Enable)
                    End If
                    ' OutlineAccessCode
                    If Not chkDefineItem(.OutlineAccessCode, objDefObject.Pbx.OutlineAccessCode) Then
                        setErrorItem(Constant.Fixed.FAX.Pbx_OutlineAccessCode)
                    End If
                End With

                ' Each of the eleven report items is checked against its own definition and
                ' reported under its own Report_ constant.
                With .Report
                    ' CommunicationList
                    If Not chkDefineItem(.CommunicationList, objDefObject.Report.CommunicationList) Then
                        setErrorItem(Constant.Fixed.FAX.Report_CommunicationList)
                    End If
                    ' Result
                    If Not chkDefineItem(.Result, objDefObject.Report.Result) Then
                        setErrorItem(Constant.Fixed.FAX.Report_Result)
                    End If
                    ' Sequential
                    If Not chkDefineItem(.Sequential, objDefObject.Report.Sequential) Then
                        setErrorItem(Constant.Fixed.FAX.Report_Sequential)
                    End If
                    ' TimerReserve
                    If Not chkDefineItem(.TimerReserve, objDefObject.Report.TimerReserve) Then
                        setErrorItem(Constant.Fixed.FAX.Report_TimerReserve)
                    End If
                    ' Confidential
                    If Not chkDefineItem(.Confidential, objDefObject.Report.Confidential) Then
                        setErrorItem(Constant.Fixed.FAX.Report_Confidential)
                    End If
                    ' Board
                    If Not chkDefineItem(.Board, objDefObject.Report.Board) Then
                        setErrorItem(Constant.Fixed.FAX.Report_Board)
                    End If
                    ' RelayResult
                    If Not chkDefineItem(.RelayResult, objDefObject.Report.RelayResult) Then
                        setErrorItem(Constant.Fixed.FAX.Report_RelayResult)
                    End If
                    ' RelayAccept
                    If Not chkDefineItem(.RelayAccept, objDefObject.Report.RelayAccept) Then
                        setErrorItem(Constant.Fixed.FAX.Report_RelayAccept)
                    End If
                    ' PcFaxError
                    If Not chkDefineItem(.PcFaxError, objDefObject.Report.PcFaxError) Then
                        setErrorItem(Constant.Fixed.FAX.Report_PcFaxError)
                    End If
                    ' Broadcast
                    If Not chkDefineItem(.Broadcast, objDefObject.Report.Broadcast) Then
                        setErrorItem(Constant.Fixed.FAX.Report_Broadcast)
                    End If
                    ' ShowSendResult
                    If Not chkDefineItem(.ShowSendResult, objDefObject.Report.ShowSendResult) Then
                        setErrorItem(Constant.Fixed.FAX.Report_ShowSendResult)
                    End If
                End With

                ' ‚¡ó¯¥áˆ
                With .FunctionInfo
                    ' FCode
                    If Not chkDefineItem(.FCode, objDefObject.FunctionInfo.FCode) Then
                        ' The group is read from FunctionInfo on both sides, but its error
                        ' constants use the shorter Function_ prefix.
                        setErrorItem(Constant.Fixed.FAX.Function_FCode)
                    End If

                    ' NumberDisplay
                    If Not chkDefineItem(.NumberDisplay, objDefObject.FunctionInfo.NumberDisplay) Then
                        setErrorItem(Constant.Fixed.FAX.Function_NumberDisplay)
                    End If

                    ' NameDisplay
                    If Not chkDefineItem(.NameDisplay, objDefObject.FunctionInfo.NameDisplay) Then
                        setErrorItem(Constant.Fixed.FAX.Function_NameDisplay)
                    End If

                    ' Bind
                    If Not chkDefineItem(.Bind, objDefObject.FunctionInfo.Bind) Then
                        setErrorItem(Constant.Fixed.FAX.Function_Bind)
                    End If
                End With

                With .Forwarding
                    ' LineType
                    If Not chkDefineItem(.LineType, objDefObject.Forwarding.LineType) Then
                        setErrorItem(Constant.Fixed.FAX.Forwarding_LineType)
                    End If
                    ' ToInfo
                    If Not chkDefineItem(.ToInfo, objDefObject.Forwarding.ToInfo) Then
                        ' ToInfo is reported under Forwarding_To; the constant drops the Info
                        ' suffix.
                        setErrorItem(Constant.Fixed.FAX.Forwarding_To)
                    End If
                    ' Condition
                    If Not chkDefineItem(.Condition, objDefObject.Forwarding.Condition) Then
                        setErrorItem(Constant.Fixed.FAX.Forwarding_Condition)
                    End If
                End With

                ' FaxNo, TelNo and PcFaxNo each have their own constant, so one failing number
                ' does not hide another.
                With .DialIn
                    ' Enable
                    If Not chkDefineItem(.Enable, objDefObject.DialIn.Enable) Then
                        setErrorItem(Constant.Fixed.FAX.DialIn_Enable)
                    End If

                    ' FaxNo
                    If Not chkDefineItem(.FaxNo, objDefObject.DialIn.FaxNo) Then
                        setErrorItem(Constant.Fixed.FAX.DialIn_FaxNo)
                    End If

                    ' TelNo
                    If Not chkDefineItem(.TelNo, objDefObject.DialIn.TelNo) Then
                        setErrorItem(Constant.Fixed.FAX.DialIn_TelNo)
                    End If

                    ' PcFaxNo
                    If Not chkDefineItem(.PcFaxNo, objDefObject.DialIn.PcFaxNo) Then
                        setErrorItem(Constant.Fixed.FAX.DialIn_PcFaxNo)
                    End If
                End With

                ' RemoteOn
                With .RemoteOn
                    ' Enable
                    If Not chkDefineItem(.Enable, objDefObject.RemoteOn.Enable) Then
                        setErrorItem(Constant.Fixed.FAX.RemoteOn_Enable)
                    End If

                    ' No
                    If Not chkDefineItem(.No, objDefObject.RemoteOn.No) Then
                        setErrorItem(Constant.Fixed.FAX.RemoteOn_No)
                    End If
                End With

                ' MemoryReceive
                With .MemoryReceive
                    ' ReceiveOn
                    If Not chkDefineItem(.ReceiveOn, objDefObject.MemoryReceive.ReceiveOn) Then
                        setErrorItem(Constant.Fixed.FAX.MemoryReceive_ReceiveOn)
                    End If
                End With

                ' Resend
                With .Resend
                    ' Enable
                    If Not chkDefineItem(.Enable, objDefObject.Resend.Enable) Then
                        setErrorItem(Constant.Fixed.FAX.Resend_Enable)
                    End If

                    ' KeepTime
                    If Not chkDefineItem(.KeepTime, objDefObject.Resend.KeepTime) Then
                        setErrorItem(Constant.Fixed.FAX.Resend_KeepTime)
                    End If
                End With

                ' CloseReceive
                With .CloseReceive
                    ' CloseOn
                    If Not chkDefineItem(.CloseOn, objDefObject.CloseReceive.CloseOn) Then
                        ' CloseOn and Password are checked independently; a failing password is
                        ' recorded even when CloseOn passes, since no check depends on another's
                        ' result.
                        setErrorItem(Constant.Fixed.FAX.CloseReceive_CloseOn)
                    End If
                    ' Password
                    If Not chkDefineItem(.Password, objDefObject.CloseReceive.Password) Then
                        setErrorItem(Constant.Fixed.FAX.CloseReceive_Password)
                    End If
                End With

                ' The multi-line settings check only part of the single-line items: DialType,
                ' NumberOfReceive and the monitor-sound Enable among circuit parameters, plus the
                ' function, line and fax ID items below.
                With .MultiLinesSetting
                    With .CircuitParameter

                        ' DialType 
                        If Not chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_DialType)
                        End If

                        ' NumberOfReceive 
                        If Not chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_NumberOfReceive)
                        End If

                        ' Only Enable is checked for the multi-line monitor sound; Volume, checked
                        ' for the single-line circuit above, has no multi-line counterpart here.
                        With .CircuitMonitorSound
                            ' Enable
                            If Not chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) Then
                                setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable)
                            End If

                        End With

                    End With
                    ' The checked object exposes these items as MultiLinesFunction while the
                    ' definition holds them under MultiLinesSetting.FunctionInfo; renaming either
                    ' side means updating this block.
                    With .MultiLinesFunction
                        ' PcFaxSetting
                        If Not chkDefineItem(.PcFaxSetting, objDefObject.MultiLinesSetting.FunctionInfo.PcFaxSetting) Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_PcFaxSetting)
                        End If


                        ' NumberDisplay
                        If Not chkDefineItem(.NumberDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_NumberDisplay)
                        End If


                        ' NameDisplay
                        If Not chkDefineItem(.NameDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NameDisplay) Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_NameDisplay)
                        End If

                    End With
                    ' Line2Setting
                    With .LineSetting
                        ' Line2Setting is the only item checked within LineSetting.
                        If Not chkDefineItem(.Line2Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) Then
                            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_LineSetting_Line2Setting)
                        End If
                    End With

                    ' This check sits directly in the MultiLinesSetting block, so .MultiLinesFaxID
                    ' is read from objCheckObject.MultiLinesSetting.
                    If Not chkDefineItem(.MultiLinesFaxID, objDefObject.MultiLinesSetting.MultiLinesFaxID) Then
                        setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_MultiLinesFaxID)
                    End If

                End With

            End With

            ' The outcome rests on the list count alone, not on any value the checks return, so a
            ' failure counts only if setErrorItem records it in Validater.ErrorLists. With no
            ' failures the count is 0 and True is returned.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function


        ''' <summary>
        ''' Validates one sender-info entry by itself, with the same three checks the full method
        ''' applies to each list entry. The definition parameter type is written in full to pick the
        ''' type under Define.Objects.DevicePermanentSetting.Parameter.Fax, as distinct from the
        ''' CFaxSenderInfo that the first parameter gets through the imports.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As CFaxSenderInfo _
                                      , ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxSenderInfo) As Boolean

            ' Clearing here also removes errors collected by an earlier call to the full FAX
            ' Valids, so a caller that needs both results must read the list between the two
            ' calls.
            Validater.ErrorLists.Clear()

            With objCheckObject
                ' Index
                If Not chkDefineItem(.Index, objDefObject.Index) Then
                    ' All three fields report FaxID_Name, matching the full method, so any failing
                    ' field produces the same constant.
                    setErrorItem(Constant.Fixed.FAX.FaxID_Name)
                End If

                ' Entry
                If Not chkDefineItem(.Entry, objDefObject.Entry) Then
                    setErrorItem(Constant.Fixed.FAX.FaxID_Name)
                End If

                ' Name
                If Not chkDefineItem(.Name, objDefObject.Name) Then
                    setErrorItem(Constant.Fixed.FAX.FaxID_Name)
                End If

            End With

            ' Returns False when at least one of the three checks recorded an error; for example a
            ' bad Entry alone leaves one FaxID_Name entry, given that setErrorItem adds to this
            ' list, and the result is False.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

    End Class
End Namespace
