' Validates a device's permanent fax settings against a definition object. For each setting, the
' device value and the matching definition entry go to chkDefineItem. Each failed check passes its
' own constant from Constant.Fixed.FAX to setErrorItem. Both overloads share the error list
' reached through Validater.ErrorLists: they clear it first and then read its count, so the
' Boolean and the list's contents describe only the most recent call. The first overload covers
' the whole fax settings tree, and the second covers a single sender-info entry.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting
''' <summary>
''' Holds no state of its own. The comparison and error-recording helpers, chkDefineItem and
''' setErrorItem, come from CommonCheck.
''' </summary>
Public Class Fax : Inherits CommonCheck

  ''' <summary>
  ''' Returns True only if Validater.ErrorLists is empty after every group has been checked. Checks
  ''' never stop early: a failure in FaxID still lets all later groups run, so one call can leave
  ''' many error codes. Both arguments and every nested group they reach must be non-Nothing,
  ''' because member access inside With on Nothing raises NullReferenceException before any result
  ''' is returned.
  ''' </summary>
  Public Overloads Shared Function Valids( _
                        ByVal objCheckObject As DataObjectV42.Device.AdminSetting.Permanent.CPermanentFax, _
                        ByVal objDefObject As Objects.DevicePermanentSetting.CFax) As Boolean

    ' Clearing here makes the later Count test reflect only this call, and it also discards any
    ' codes an earlier call left in the shared list.
    Validater.ErrorLists.Clear()

    ' The only loop in the method uses this index, to walk FaxSenderInfoList.
    Dim i As Integer

    ' Inside this block, a leading dot refers to the device object. The definition side is always
    ' spelled out from objDefObject, so each pair of arguments names the same path on both trees.
    With objCheckObject
      With .FaxID
        If (chkDefineItem(.ID, objDefObject.FaxID.ID) = False) Then
          setErrorItem(Constant.Fixed.FAX.FaxID_ID)
        End If
      End With

      ' The default value and every list entry report under FaxID_Name rather than a code of their
      ' own. A caller therefore sees that sender naming failed, but not which entry or field
      ' caused it.
      With .FaxSender
        If (chkDefineItem(.DefaultVal, objDefObject.FaxSender.DefaultVal) = False) Then
          setErrorItem(Constant.Fixed.FAX.FaxID_Name)
        End If

        ' Every entry is compared with one shared definition, FaxSenderInfoList.FaxSenderInfo, so
        ' the same rule applies to each. With Count = 3, i runs 0, 1, 2 and makes nine
        ' comparisons. With an empty list, the upper bound is -1 and the body never runs.
        For i = 0 To .FaxSenderInfoList.Count - 1
          ' The three checks in this body match the per-entry overload below. They are inlined
          ' here so that entry errors add to this call's list instead of clearing it.
          If (chkDefineItem(.FaxSenderInfoList(i).Index, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Index) = False) Then
            setErrorItem(Constant.Fixed.FAX.FaxID_Name)
          End If

          If (chkDefineItem(.FaxSenderInfoList(i).Entry, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Entry) = False) Then
            setErrorItem(Constant.Fixed.FAX.FaxID_Name)
          End If

          If (chkDefineItem(.FaxSenderInfoList(i).Name, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name) = False) Then
            setErrorItem(Constant.Fixed.FAX.FaxID_Name)
          End If
        Next
      End With

      ' Each of the three information fields has its own error code, so a failure here identifies
      ' the exact field.
      With .Information
        If (chkDefineItem(.Tti, objDefObject.Information.Tti) = False) Then
          setErrorItem(Constant.Fixed.FAX.Information_Tti)
        End If
        If (chkDefineItem(.Rti, objDefObject.Information.Rti) = False) Then
          setErrorItem(Constant.Fixed.FAX.Information_Rti)
        End If
        If (chkDefineItem(.PrintReceiversName, objDefObject.Information.PrintReceiversName) = False) Then
          setErrorItem(Constant.Fixed.FAX.Information_PrintReceiversName)
        End If
      End With

      ' Checks the main line's circuit parameters in declaration order. The two nested groups,
      ' OuterTelephone and CircuitMonitorSound, are reached through the device object's
      ' CircuitParameter.
      With .CircuitParameter
        If (chkDefineItem(.DialType, objDefObject.CircuitParameter.DialType) = False) Then
          setErrorItem(Constant.Fixed.FAX.CircuitParameter_DialType)
        End If
        If (chkDefineItem(.ReceiveType, objDefObject.CircuitParameter.ReceiveType) = False) Then
          setErrorItem(Constant.Fixed.FAX.CircuitParameter_ReceiveType)
        End If
        If (chkDefineItem(.NumberOfReceive, objDefObject.CircuitParameter.NumberOfReceive) = False) Then
          setErrorItem(Constant.Fixed.FAX.CircuitParameter_NumberOfReceive)
        End If
        If (chkDefineItem(.TimeOfReceive, objDefObject.CircuitParameter.TimeOfReceive) = False) Then
          setErrorItem(Constant.Fixed.FAX.CircuitParameter_TimeOfReceive)
        End If
        If (chkDefineItem(.NumberOfReDial, objDefObject.CircuitParameter.NumberOfReDial) = False) Then
          setErrorItem(Constant.Fixed.FAX.CircuitParameter_NumberOfReDial)
        End If
        If (chkDefineItem(.IntervalOfReDial, objDefObject.CircuitParameter.IntervalOfReDial) = False) Then
          setErrorItem(Constant.Fixed.FAX.CircuitParameter_IntervalOfReDial)
        End If
        If (chkDefineItem(.AutoCircuitChange, objDefObject.CircuitParameter.AutoCircuitChange) = False) Then
          setErrorItem(Constant.Fixed.FAX.CircuitParameter_AutoCircuitChange)
        End If

        ' In this nested With, a leading dot now refers to CircuitParameter.OuterTelephone on the
        ' device object. Out here, the definition path has to name OuterTelephone explicitly.
        With .OuterTelephone
          If (chkDefineItem(.Sound, objDefObject.CircuitParameter.OuterTelephone.Sound) = False) Then
            setErrorItem(Constant.Fixed.FAX.CircuitParameter_OuterTelephone_Sound)
          End If
          If (chkDefineItem(.CallTime, objDefObject.CircuitParameter.OuterTelephone.CallTime) = False) Then
            setErrorItem(Constant.Fixed.FAX.CircuitParameter_OuterTelephone_CallTime)
          End If
        End With

        ' Back at the CircuitParameter level after the inner With closes, so the dot again refers
        ' to the circuit parameters themselves.
        If (chkDefineItem(.AnsweringDevice, objDefObject.CircuitParameter.AnsweringDevice) = False) Then
          setErrorItem(Constant.Fixed.FAX.CircuitParameter_AnsweringDevice)
        End If

        With .CircuitMonitorSound
          If (chkDefineItem(.Enable, objDefObject.CircuitParameter.CircuitMonitorSound.Enable) = False) Then
            setErrorItem(Constant.Fixed.FAX.CircuitParameter_CircuitMonitorSound_Enable)
          End If
          If (chkDefineItem(.Volume, objDefObject.CircuitParameter.CircuitMonitorSound.Volume) = False) Then
            setErrorItem(Constant.Fixed.FAX.CircuitParameter_CircuitMonitorSound_Volume)
          End If
        End With

      End With

      ' The send and receive options are the largest group. PaperSelect and BoxError are nested
      ' inside it and handled the same way.
      With .SendReceiveMode
        If (chkDefineItem(.SendMode, objDefObject.SendReceiveMode.SendMode) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_SendMode)
        End If
        If (chkDefineItem(.ReceiveMode, objDefObject.SendReceiveMode.ReceiveMode) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_ReceiveMode)
        End If
        If (chkDefineItem(.OutputTray, objDefObject.SendReceiveMode.OutputTray) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_OutputTray)
        End If
        If (chkDefineItem(.PowerSave, objDefObject.SendReceiveMode.PowerSave) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PowerSave)
        End If
        If (chkDefineItem(.InchPaper, objDefObject.SendReceiveMode.InchPaper) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_InchPaper)
        End If
        With .PaperSelect
          ' The device field is named Type but is compared with the definition's TypeInfo. The
          ' error code still follows the device-side name, PaperSelect_Type.
          If (chkDefineItem(.Type, objDefObject.SendReceiveMode.PaperSelect.TypeInfo) = False) Then
            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PaperSelect_Type)
          End If
          If (chkDefineItem(.SizeCode, objDefObject.SendReceiveMode.PaperSelect.SizeCode) = False) Then
            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PaperSelect_SizeCode)
          End If
        End With
        If (chkDefineItem(.MinimumMagnification, objDefObject.SendReceiveMode.MinimumMagnification) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_MinimumMagnification)
        End If
        If (chkDefineItem(.PageSplit, objDefObject.SendReceiveMode.PageSplit) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_PageSplit)
        End If
        If (chkDefineItem(.FeedTray, objDefObject.SendReceiveMode.FeedTray) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_FeedTray)
        End If
        If (chkDefineItem(.DeleteAfterPolling, objDefObject.SendReceiveMode.DeleteAfterPolling) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_DeleteAfterPolling)
        End If
        If (chkDefineItem(.Copies, objDefObject.SendReceiveMode.Copies) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_Copies)
        End If
        If (chkDefineItem(.Refuse, objDefObject.SendReceiveMode.Refuse) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_Refuse)
        End If
        If (chkDefineItem(.DuplexPrint, objDefObject.SendReceiveMode.DuplexPrint) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_DuplexPrint)
        End If
        ' Each BoxError case, Over4Digit and UnregisteredBox, is validated separately and has its
        ' own code.
        With .BoxError
          If (chkDefineItem(.Over4Digit, objDefObject.SendReceiveMode.BoxError.Over4Digit) = False) Then
            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_BoxError_Over4Digit)
          End If
          If (chkDefineItem(.UnregisteredBox, objDefObject.SendReceiveMode.BoxError.UnregisteredBox) = False) Then
            setErrorItem(Constant.Fixed.FAX.SendReceiveMode_BoxError_UnregisteredBox)
          End If
        End With
        If (chkDefineItem(.AddressCheckDisplay, objDefObject.SendReceiveMode.AddressCheckDisplay) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_AddressCheckDisplay)
        End If
        If (chkDefineItem(.ProhibitMultiSend, objDefObject.SendReceiveMode.ProhibitMultiSend) = False) Then
          setErrorItem(Constant.Fixed.FAX.SendReceiveMode_ProhibitMultiSend)
        End If
      End With

      ' Enable and OutlineAccessCode are checked independently. The code does not skip the access
      ' code when Enable fails.
      With .Pbx
        If (chkDefineItem(.Enable, objDefObject.Pbx.Enable) = False) Then
          setErrorItem(Constant.Fixed.FAX.Pbx_Enable)
        End If

        If (chkDefineItem(.OutlineAccessCode, objDefObject.Pbx.OutlineAccessCode) = False) Then
          setErrorItem(Constant.Fixed.FAX.Pbx_OutlineAccessCode)
        End If
      End With

      ' Each report option maps to its own Report_ error code.
      With .Report
        If (chkDefineItem(.CommunicationList, objDefObject.Report.CommunicationList) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_CommunicationList)
        End If
        If (chkDefineItem(.Result, objDefObject.Report.Result) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_Result)
        End If
        If (chkDefineItem(.Sequential, objDefObject.Report.Sequential) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_Sequential)
        End If
        If (chkDefineItem(.TimerReserve, objDefObject.Report.TimerReserve) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_TimerReserve)
        End If
        If (chkDefineItem(.Confidential, objDefObject.Report.Confidential) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_Confidential)
        End If
        If (chkDefineItem(.Board, objDefObject.Report.Board) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_Board)
        End If
        If (chkDefineItem(.RelayResult, objDefObject.Report.RelayResult) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_RelayResult)
        End If
        If (chkDefineItem(.RelayAccept, objDefObject.Report.RelayAccept) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_RelayAccept)
        End If
        If (chkDefineItem(.PcFaxError, objDefObject.Report.PcFaxError) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_PcFaxError)
        End If
        If (chkDefineItem(.Broadcast, objDefObject.Report.Broadcast) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_Broadcast)
        End If
        If (chkDefineItem(.ShowSendResult, objDefObject.Report.ShowSendResult) = False) Then
          setErrorItem(Constant.Fixed.FAX.Report_ShowSendResult)
        End If
      End With

      ' The device group is FunctionInfo, but the error codes use the Function_ prefix.
      With .FunctionInfo
        If (chkDefineItem(.FCode, objDefObject.FunctionInfo.FCode) = False) Then
          setErrorItem(Constant.Fixed.FAX.Function_FCode)
        End If
        If (chkDefineItem(.NumberDisplay, objDefObject.FunctionInfo.NumberDisplay) = False) Then
          setErrorItem(Constant.Fixed.FAX.Function_NumberDisplay)
        End If
        If (chkDefineItem(.NameDisplay, objDefObject.FunctionInfo.NameDisplay) = False) Then
          setErrorItem(Constant.Fixed.FAX.Function_NameDisplay)
        End If
        If (chkDefineItem(.Bind, objDefObject.FunctionInfo.Bind) = False) Then
          setErrorItem(Constant.Fixed.FAX.Function_Bind)
        End If
      End With

      With .Forwarding
        If (chkDefineItem(.LineType, objDefObject.Forwarding.LineType) = False) Then
          setErrorItem(Constant.Fixed.FAX.Forwarding_LineType)
        End If
        ' ToInfo is compared with the definition's ToInfo but reported as Forwarding_To.
        If (chkDefineItem(.ToInfo, objDefObject.Forwarding.ToInfo) = False) Then
          setErrorItem(Constant.Fixed.FAX.Forwarding_To)
        End If
        If (chkDefineItem(.Condition, objDefObject.Forwarding.Condition) = False) Then
          setErrorItem(Constant.Fixed.FAX.Forwarding_Condition)
        End If
      End With

      ' As with Pbx, every dial-in number is checked whatever the outcome of the Enable check.
      With .DialIn
        If (chkDefineItem(.Enable, objDefObject.DialIn.Enable) = False) Then
          setErrorItem(Constant.Fixed.FAX.DialIn_Enable)
        End If
        If (chkDefineItem(.FaxNo, objDefObject.DialIn.FaxNo) = False) Then
          setErrorItem(Constant.Fixed.FAX.DialIn_FaxNo)
        End If
        If (chkDefineItem(.TelNo, objDefObject.DialIn.TelNo) = False) Then
          setErrorItem(Constant.Fixed.FAX.DialIn_TelNo)
        End If
        If (chkDefineItem(.PcFaxNo, objDefObject.DialIn.PcFaxNo) = False) Then
          setErrorItem(Constant.Fixed.FAX.DialIn_PcFaxNo)
        End If
      End With

      ' Enable and the number are checked separately.
      With .RemoteOn
        If (chkDefineItem(.Enable, objDefObject.RemoteOn.Enable) = False) Then
          setErrorItem(Constant.Fixed.FAX.RemoteOn_Enable)
        End If
        If (chkDefineItem(.No, objDefObject.RemoteOn.No) = False) Then
          setErrorItem(Constant.Fixed.FAX.RemoteOn_No)
        End If
      End With

      ' This group has one setting, ReceiveOn.
      With .MemoryReceive
        If (chkDefineItem(.ReceiveOn, objDefObject.MemoryReceive.ReceiveOn) = False) Then
          setErrorItem(Constant.Fixed.FAX.MemoryReceive_ReceiveOn)
        End If
      End With

      ' Enable and KeepTime are checked separately.
      With .Resend
        If (chkDefineItem(.Enable, objDefObject.Resend.Enable) = False) Then
          setErrorItem(Constant.Fixed.FAX.Resend_Enable)
        End If
        If (chkDefineItem(.KeepTime, objDefObject.Resend.KeepTime) = False) Then
          setErrorItem(Constant.Fixed.FAX.Resend_KeepTime)
        End If
      End With

      ' Password is compared with the definition like any other field. Its outcome is recorded
      ' only as the CloseReceive_Password code.
      With .CloseReceive
        If (chkDefineItem(.CloseOn, objDefObject.CloseReceive.CloseOn) = False) Then
          setErrorItem(Constant.Fixed.FAX.CloseReceive_CloseOn)
        End If
        If (chkDefineItem(.Password, objDefObject.CloseReceive.Password) = False) Then
          setErrorItem(Constant.Fixed.FAX.CloseReceive_Password)
        End If
      End With

      ' The multi-line block repeats some main-line groups, but checks only the members listed
      ' here. For example, its CircuitParameter covers four settings, not the full main-line set.
      With .MultiLinesSetting
        ' This CircuitParameter belongs to MultiLinesSetting, not the main line's CircuitParameter
        ' checked earlier. The nested With resolves against the outer MultiLinesSetting block.
        With .CircuitParameter
          If (chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) = False) Then
            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_DialType)
          End If
          If (chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) = False) Then
            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_NumberOfReceive)
          End If
          If (chkDefineItem(.TimeOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.TimeOfReceive) = False) Then
            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_TimeOfReceive)
          End If
          With .CircuitMonitorSound
            If (chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) = False) Then
              setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable)
            End If
          End With
        End With
        ' The device group MultiLinesFunction is compared with the definition's
        ' MultiLinesSetting.FunctionInfo, so the two trees use different names for this group.
        With .MultiLinesFunction
          If (chkDefineItem(.PcFaxSetting, objDefObject.MultiLinesSetting.FunctionInfo.PcFaxSetting) = False) Then
            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_PcFaxSetting)
          End If
          If (chkDefineItem(.NumberDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) = False) Then
            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_NumberDisplay)
          End If
          If (chkDefineItem(.NameDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NameDisplay) = False) Then
            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_Function_NameDisplay)
          End If
        End With
        With .LineSetting
          If (chkDefineItem(.Line2Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) = False) Then
            setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_LineSetting_Line2Setting)
          End If
        End With
        ' MultiLinesFaxID sits directly on MultiLinesSetting, so it is checked after all three
        ' nested blocks have closed.
        If (chkDefineItem(.MultiLinesFaxID, objDefObject.MultiLinesSetting.MultiLinesFaxID) = False) Then
          setErrorItem(Constant.Fixed.FAX.MultiLinesSetting_MultiLinesFaxID)
        End If
      End With

    End With

    ' The result comes only from the list's count, not from a flag set during the checks.
    If (Validater.ErrorLists.Count > 0) Then
      Return False
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' Checks one sender-info entry on its own with the same three comparisons as the loop above.
  ''' Because it clears the shared list too, calling it after the full overload discards that
  ''' overload's errors. A caller needing both results must read Validater.ErrorLists in between.
  ''' </summary>
  Public Overloads Shared Function Valids( _
                        ByVal objCheckObject As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo, _
                        ByVal objDefObject As Objects.DevicePermanentSetting.Parameter.Fax.CFaxSenderInfo) As Boolean

    ' Resets the shared list so that only this entry's failures are counted below.
    Validater.ErrorLists.Clear()

    With objCheckObject
      ' Like the inlined loop, all three fields report under the single FaxID_Name code.
      If (chkDefineItem(.Index, objDefObject.Index) = False) Then
        setErrorItem(Constant.Fixed.FAX.FaxID_Name)
      End If
      If (chkDefineItem(.Entry, objDefObject.Entry) = False) Then
        setErrorItem(Constant.Fixed.FAX.FaxID_Name)
      End If
      If (chkDefineItem(.Name, objDefObject.Name) = False) Then
        setErrorItem(Constant.Fixed.FAX.FaxID_Name)
      End If
    End With

    ' False here means at least one of the three fields failed. The list cannot tell which one,
    ' since all three share one code.
    If (Validater.ErrorLists.Count > 0) Then
      Return False
    Else
      Return True
    End If
  End Function

End Class
End Namespace
