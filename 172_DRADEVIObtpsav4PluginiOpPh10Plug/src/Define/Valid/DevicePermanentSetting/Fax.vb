' Checks a fax permanent-setting object against a matching definition object, one field at a time,
' and reports whether every field passed. Each check hands a value from the object under test and
' its counterpart from the definition to the inherited chkDefineItem. A False result makes
' setErrorItem record the FAX constant tied to that field. Both Valids overloads first empty the
' shared Validater.ErrorLists, so that list reflects only the latest call, and each returns True
' only when the list is empty at the end. The first overload walks every group of the fax
' settings, and the second checks one fax sender entry on its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.DevicePermanentSetting
Imports FaxItem = DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.FAX
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' Holds no fields of its own; results leave through the shared Validater.ErrorLists, which
    ''' each Valids call clears before checking, so a second call replaces what the first one left
    ''' there.
    ''' </summary>
    Public Class Fax
        Inherits CommonCheck
#Region "Fax"
        ''' <summary>check field value</summary>
        ''' <param name="objCheckObject">adjust object</param>
        ''' <param name="objDefObject">define value</param>
        ''' <returns>
        ''' <para>true: valid</para>
        ''' <para>false: invalid</para>
        ''' </returns>
        Public Shared Function Valids(ByVal objCheckObject As CPermanentFax, _
                                      ByVal objDefObject As CFax) As Boolean
            'Clear All ErrorItem
            Validater.ErrorLists.Clear()

            ' Index into FaxSenderInfoList, used only by the sender loop below.
            Dim i As Integer

            ' Every check runs whatever earlier checks returned, so one call collects all failing
            ' fields instead of stopping at the first. The order of the groups here is the order
            ' in which error items are recorded.
            With objCheckObject
                With .FaxID
                    If chkDefineItem(.ID, objDefObject.FaxID.ID) = False Then setErrorItem(FaxItem.FaxID_ID)
                End With
                ' DefaultVal and all three fields of every sender entry report the same FaxID_Name
                ' item, so the error list shows that a sender setting failed but not which field
                ' or which entry.
                With .FaxSender
                    If Not chkDefineItem(.DefaultVal, objDefObject.FaxSender.DefaultVal) Then setErrorItem(FaxItem.FaxID_Name)
                    ' Each entry is compared with the single FaxSenderInfo template of the
                    ' definition, not with a definition per entry. With an empty list the range is
                    ' 0 To -1, the body never runs, and only DefaultVal is checked. With two
                    ' entries where only entry 1's Name fails, setErrorItem(FaxID_Name) runs once
                    ' from this loop and the result becomes False.
                    For i = 0 To .FaxSenderInfoList.Count - 1
                        If Not chkDefineItem(.FaxSenderInfoList(i).Index, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Index) Then setErrorItem(FaxItem.FaxID_Name)
                        If Not chkDefineItem(.FaxSenderInfoList(i).Entry, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Entry) Then setErrorItem(FaxItem.FaxID_Name)
                        If Not chkDefineItem(.FaxSenderInfoList(i).Name, objDefObject.FaxSender.FaxSenderInfoList.FaxSenderInfo.Name) Then setErrorItem(FaxItem.FaxID_Name)
                    Next
                End With
                With .Information
                    ' Tti and Rti each report their own Information item, so a failure in one is
                    ' told apart from the other.
                    If chkDefineItem(.Tti, objDefObject.Information.Tti) = False Then setErrorItem(FaxItem.Information_Tti)
                    If chkDefineItem(.Rti, objDefObject.Information.Rti) = False Then setErrorItem(FaxItem.Information_Rti)
                End With
                ' Main-line circuit settings. Inside the nested OuterTelephone and
                ' CircuitMonitorSound blocks the With only changes the checked object, so the
                ' definition side is still reached through the full objDefObject.CircuitParameter
                ' path.
                With .CircuitParameter
                    If chkDefineItem(.DialType, objDefObject.CircuitParameter.DialType) = False Then setErrorItem(FaxItem.CircuitParameter_DialType)
                    If chkDefineItem(.ReceiveType, objDefObject.CircuitParameter.ReceiveType) = False Then setErrorItem(FaxItem.CircuitParameter_ReceiveType)
                    If chkDefineItem(.NumberOfReceive, objDefObject.CircuitParameter.NumberOfReceive) = False Then setErrorItem(FaxItem.CircuitParameter_NumberOfReceive)
                    If chkDefineItem(.NumberOfReDial, objDefObject.CircuitParameter.NumberOfReDial) = False Then setErrorItem(FaxItem.CircuitParameter_NumberOfReDial)
                    If chkDefineItem(.IntervalOfReDial, objDefObject.CircuitParameter.IntervalOfReDial) = False Then setErrorItem(FaxItem.CircuitParameter_IntervalOfReDial)
                    If chkDefineItem(.AutoCircuitChange, objDefObject.CircuitParameter.AutoCircuitChange) = False Then setErrorItem(FaxItem.CircuitParameter_AutoCircuitChange)
                    With .OuterTelephone
                        If chkDefineItem(.Sound, objDefObject.CircuitParameter.OuterTelephone.Sound) = False Then setErrorItem(FaxItem.CircuitParameter_OuterTelephone_Sound)
                        If chkDefineItem(.CallTime, objDefObject.CircuitParameter.OuterTelephone.CallTime) = False Then setErrorItem(FaxItem.CircuitParameter_OuterTelephone_CallTime)
                    End With
                    If chkDefineItem(.AnsweringDevice, objDefObject.CircuitParameter.AnsweringDevice) = False Then setErrorItem(FaxItem.CircuitParameter_AnsweringDevice)
                    With .CircuitMonitorSound
                        If chkDefineItem(.Enable, objDefObject.CircuitParameter.CircuitMonitorSound.Enable) = False Then setErrorItem(FaxItem.CircuitParameter_CircuitMonitorSound_Enable)
                        If chkDefineItem(.Volume, objDefObject.CircuitParameter.CircuitMonitorSound.Volume) = False Then setErrorItem(FaxItem.CircuitParameter_CircuitMonitorSound_Volume)
                    End With
                End With
                ' Send and receive options, including the nested PaperSelect and BoxError groups,
                ' each field mapped to its own SendReceiveMode_ item.
                With .SendReceiveMode
                    If chkDefineItem(.SendMode, objDefObject.SendReceiveMode.SendMode) = False Then setErrorItem(FaxItem.SendReceiveMode_SendMode)
                    If chkDefineItem(.ReceiveMode, objDefObject.SendReceiveMode.ReceiveMode) = False Then setErrorItem(FaxItem.SendReceiveMode_ReceiveMode)
                    If chkDefineItem(.OutputTray, objDefObject.SendReceiveMode.OutputTray) = False Then setErrorItem(FaxItem.SendReceiveMode_OutputTray)
                    If chkDefineItem(.PowerSave, objDefObject.SendReceiveMode.PowerSave) = False Then setErrorItem(FaxItem.SendReceiveMode_PowerSave)
                    If chkDefineItem(.InchPaper, objDefObject.SendReceiveMode.InchPaper) = False Then setErrorItem(FaxItem.SendReceiveMode_InchPaper)
                    With .PaperSelect
                        ' The object's Type field is matched against the definition's TypeInfo
                        ' field, and a failure is reported as SendReceiveMode_PaperSelect_Type.
                        If chkDefineItem(.Type, objDefObject.SendReceiveMode.PaperSelect.TypeInfo) = False Then setErrorItem(FaxItem.SendReceiveMode_PaperSelect_Type)
                        If chkDefineItem(.SizeCode, objDefObject.SendReceiveMode.PaperSelect.SizeCode) = False Then setErrorItem(FaxItem.SendReceiveMode_PaperSelect_SizeCode)
                    End With
                    If chkDefineItem(.MinimumMagnification, objDefObject.SendReceiveMode.MinimumMagnification) = False Then setErrorItem(FaxItem.SendReceiveMode_MinimumMagnification)
                    If chkDefineItem(.PageSplit, objDefObject.SendReceiveMode.PageSplit) = False Then setErrorItem(FaxItem.SendReceiveMode_PageSplit)
                    If chkDefineItem(.FeedTray, objDefObject.SendReceiveMode.FeedTray) = False Then setErrorItem(FaxItem.SendReceiveMode_FeedTray)
                    If chkDefineItem(.DeleteAfterPolling, objDefObject.SendReceiveMode.DeleteAfterPolling) = False Then setErrorItem(FaxItem.SendReceiveMode_DeleteAfterPolling)
                    If chkDefineItem(.Copies, objDefObject.SendReceiveMode.Copies) = False Then setErrorItem(FaxItem.SendReceiveMode_Copies)
                    If chkDefineItem(.Refuse, objDefObject.SendReceiveMode.Refuse) = False Then setErrorItem(FaxItem.SendReceiveMode_Refuse)
                    If chkDefineItem(.DuplexPrint, objDefObject.SendReceiveMode.DuplexPrint) = False Then setErrorItem(FaxItem.SendReceiveMode_DuplexPrint)
                    ' BoxError holds two separate checks, one for Over4Digit and one for
                    ' UnregisteredBox, each with its own item.
                    With .BoxError
                        If chkDefineItem(.Over4Digit, objDefObject.SendReceiveMode.BoxError.Over4Digit) = False Then setErrorItem(FaxItem.SendReceiveMode_BoxError_Over4Digit)
                        If chkDefineItem(.UnregisteredBox, objDefObject.SendReceiveMode.BoxError.UnregisteredBox) = False Then setErrorItem(FaxItem.SendReceiveMode_BoxError_UnregisteredBox)
                    End With
                    If chkDefineItem(.AddressCheckDisplay, objDefObject.SendReceiveMode.AddressCheckDisplay) = False Then setErrorItem(FaxItem.SendReceiveMode_AddressCheckDisplay)
                    If chkDefineItem(.ProhibitMultiSend, objDefObject.SendReceiveMode.ProhibitMultiSend) = False Then setErrorItem(FaxItem.SendReceiveMode_ProhibitMultiSend)
                End With
                ' Pbx Enable and OutlineAccessCode are checked independently; one passing does not
                ' skip the other.
                With .Pbx
                    If chkDefineItem(.Enable, objDefObject.Pbx.Enable) = False Then setErrorItem(FaxItem.Pbx_Enable)
                    If chkDefineItem(.OutlineAccessCode, objDefObject.Pbx.OutlineAccessCode) = False Then setErrorItem(FaxItem.Pbx_OutlineAccessCode)
                End With
                ' Each report setting is checked on its own and maps one-to-one to a Report_ item.
                With .Report
                    If chkDefineItem(.CommunicationList, objDefObject.Report.CommunicationList) = False Then setErrorItem(FaxItem.Report_CommunicationList)
                    If chkDefineItem(.Result, objDefObject.Report.Result) = False Then setErrorItem(FaxItem.Report_Result)
                    If chkDefineItem(.Sequential, objDefObject.Report.Sequential) = False Then setErrorItem(FaxItem.Report_Sequential)
                    If chkDefineItem(.TimerReserve, objDefObject.Report.TimerReserve) = False Then setErrorItem(FaxItem.Report_TimerReserve)
                    If chkDefineItem(.Confidential, objDefObject.Report.Confidential) = False Then setErrorItem(FaxItem.Report_Confidential)
                    If chkDefineItem(.Board, objDefObject.Report.Board) = False Then setErrorItem(FaxItem.Report_Board)
                    If chkDefineItem(.RelayResult, objDefObject.Report.RelayResult) = False Then setErrorItem(FaxItem.Report_RelayResult)
                    If chkDefineItem(.RelayAccept, objDefObject.Report.RelayAccept) = False Then setErrorItem(FaxItem.Report_RelayAccept)
                    If chkDefineItem(.PcFaxError, objDefObject.Report.PcFaxError) = False Then setErrorItem(FaxItem.Report_PcFaxError)
                    If chkDefineItem(.Broadcast, objDefObject.Report.Broadcast) = False Then setErrorItem(FaxItem.Report_Broadcast)
                    If chkDefineItem(.ShowSendResult, objDefObject.Report.ShowSendResult) = False Then setErrorItem(FaxItem.Report_ShowSendResult)
                End With
                ' The object's FunctionInfo group reports items whose names begin with Function_,
                ' not FunctionInfo_.
                With .FunctionInfo
                    If chkDefineItem(.FCode, objDefObject.FunctionInfo.FCode) = False Then setErrorItem(FaxItem.Function_FCode)
                    If chkDefineItem(.NumberDisplay, objDefObject.FunctionInfo.NumberDisplay) = False Then setErrorItem(FaxItem.Function_NumberDisplay)
                    If chkDefineItem(.NameDisplay, objDefObject.FunctionInfo.NameDisplay) = False Then setErrorItem(FaxItem.Function_NameDisplay)
                    If chkDefineItem(.Bind, objDefObject.FunctionInfo.Bind) = False Then setErrorItem(FaxItem.Function_Bind)
                End With
                With .Forwarding
                    If chkDefineItem(.LineType, objDefObject.Forwarding.LineType) = False Then setErrorItem(FaxItem.Forwarding_LineType)
                    ' The object's ToInfo field is checked against the definition's ToInfo, and a
                    ' failure is reported as Forwarding_To.
                    If chkDefineItem(.ToInfo, objDefObject.Forwarding.ToInfo) = False Then setErrorItem(FaxItem.Forwarding_To)
                    If chkDefineItem(.Condition, objDefObject.Forwarding.Condition) = False Then setErrorItem(FaxItem.Forwarding_Condition)
                End With
                ' The dial-in numbers are checked whatever the Enable result, so a failing Enable
                ' and a failing FaxNo both appear in the list.
                With .DialIn
                    If chkDefineItem(.Enable, objDefObject.DialIn.Enable) = False Then setErrorItem(FaxItem.DialIn_Enable)
                    If chkDefineItem(.FaxNo, objDefObject.DialIn.FaxNo) = False Then setErrorItem(FaxItem.DialIn_FaxNo)
                    If chkDefineItem(.TelNo, objDefObject.DialIn.TelNo) = False Then setErrorItem(FaxItem.DialIn_TelNo)
                    If chkDefineItem(.PcFaxNo, objDefObject.DialIn.PcFaxNo) = False Then setErrorItem(FaxItem.DialIn_PcFaxNo)
                End With
                With .RemoteOn
                    If chkDefineItem(.Enable, objDefObject.RemoteOn.Enable) = False Then setErrorItem(FaxItem.RemoteOn_Enable)
                    If chkDefineItem(.No, objDefObject.RemoteOn.No) = False Then setErrorItem(FaxItem.RemoteOn_No)
                End With
                ' MemoryReceive has a single check, ReceiveOn.
                With .MemoryReceive
                    If chkDefineItem(.ReceiveOn, objDefObject.MemoryReceive.ReceiveOn) = False Then setErrorItem(FaxItem.MemoryReceive_ReceiveOn)
                End With
                With .Resend
                    If chkDefineItem(.Enable, objDefObject.Resend.Enable) = False Then setErrorItem(FaxItem.Resend_Enable)
                    If chkDefineItem(.KeepTime, objDefObject.Resend.KeepTime) = False Then setErrorItem(FaxItem.Resend_KeepTime)
                End With
                ' CloseOn and Password are checked like any other field, through chkDefineItem
                ' against the definition values.
                With .CloseReceive
                    If chkDefineItem(.CloseOn, objDefObject.CloseReceive.CloseOn) = False Then setErrorItem(FaxItem.CloseReceive_CloseOn)
                    If chkDefineItem(.Password, objDefObject.CloseReceive.Password) = False Then setErrorItem(FaxItem.CloseReceive_Password)
                End With
                ' Settings for multiple lines repeat a subset of the main-line checks under their
                ' own MultiLinesSetting_ items, so a failure here stays distinct from the same
                ' field failing at the top level.
                With .MultiLinesSetting
                    With .CircuitParameter
                        If chkDefineItem(.DialType, objDefObject.MultiLinesSetting.CircuitParameter.DialType) = False Then setErrorItem(FaxItem.MultiLinesSetting_CircuitParameter_DialType)
                        If chkDefineItem(.NumberOfReceive, objDefObject.MultiLinesSetting.CircuitParameter.NumberOfReceive) = False Then setErrorItem(FaxItem.MultiLinesSetting_CircuitParameter_NumberOfReceive)
                        With .CircuitMonitorSound
                            If chkDefineItem(.Enable, objDefObject.MultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable) = False Then setErrorItem(FaxItem.MultiLinesSetting_CircuitParameter_CircuitMonitorSound_Enable)
                        End With
                    End With
                    ' The object's MultiLinesFunction group is checked against the definition's
                    ' MultiLinesSetting.FunctionInfo, and its items use the
                    ' MultiLinesSetting_Function_ prefix.
                    With .MultiLinesFunction
                        If chkDefineItem(.PcFaxSetting, objDefObject.MultiLinesSetting.FunctionInfo.PcFaxSetting) = False Then setErrorItem(FaxItem.MultiLinesSetting_Function_PcFaxSetting)
                        If chkDefineItem(.NumberDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NumberDisplay) = False Then setErrorItem(FaxItem.MultiLinesSetting_Function_NumberDisplay)
                        If chkDefineItem(.NameDisplay, objDefObject.MultiLinesSetting.FunctionInfo.NameDisplay) = False Then setErrorItem(FaxItem.MultiLinesSetting_Function_NameDisplay)
                    End With
                    With .LineSetting
                        If chkDefineItem(.Line2Setting, objDefObject.MultiLinesSetting.LineSetting.Line2Setting) = False Then setErrorItem(FaxItem.MultiLinesSetting_LineSetting_Line2Setting)
                    End With
                    ' MultiLinesFaxID sits directly on MultiLinesSetting, so it is checked after
                    ' the nested groups with the outer With in effect.
                    If chkDefineItem(.MultiLinesFaxID, objDefObject.MultiLinesSetting.MultiLinesFaxID) = False Then setErrorItem(FaxItem.MultiLinesSetting_MultiLinesFaxID)
                End With
            End With

            ' Validity is read back from Validater.ErrorLists rather than kept in a local flag.
            ' After a False result a caller can read that list to see which FAX items failed,
            ' until the next Valids call clears it.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function
        ''' <summary>check field value</summary>
        ''' <param name="objCheckObject">adjust object</param>
        ''' <param name="objDefObject">define value</param>
        ''' <returns>
        ''' <para>true: valid</para>
        ''' <para>false: invalid</para>
        ''' </returns>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo, _
                                      ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.DevicePermanentSetting.Parameter.Fax.CFaxSenderInfo) As Boolean

            'Clear All ErrorItem
            Validater.ErrorLists.Clear()

            ' Runs the same three checks as the sender loop in the first overload, but on one
            ' entry against its own definition object, and again reports every failure as
            ' FaxID_Name. Because this overload also clears Validater.ErrorLists, calling it after
            ' the full check discards the errors that check recorded.
            With objCheckObject
                If chkDefineItem(.Index, objDefObject.Index) = False Then setErrorItem(FaxItem.FaxID_Name)
                If chkDefineItem(.Entry, objDefObject.Entry) = False Then setErrorItem(FaxItem.FaxID_Name)
                If chkDefineItem(.Name, objDefObject.Name) = False Then setErrorItem(FaxItem.FaxID_Name)
            End With

            ' With one to three failures the list is non-empty and False is returned; any
            ' duplicate entries from repeated FaxID_Name reports do not change that outcome.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function
#End Region
    End Class
End Namespace
