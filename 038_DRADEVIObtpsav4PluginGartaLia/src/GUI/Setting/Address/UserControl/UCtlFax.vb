#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DefAbbr = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Address.CAbbr
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' A program key's fax destination: the number and, where the device sends on a second line,
    ''' the line it goes out on.
    ''' </summary>
    Public Class UCtlFax
        Inherits UCtlAddressFields

        ''' <summary>
        ''' Declared first, so it takes the first row: its label is at top 11 and the input at 8.
        ''' </summary>
        Friend txtPhoneNumber As PsaInputText = AddField("PhoneNumber", "Fax number:")
        ''' <summary>
        ''' Declared second, so it lands at top 36, below the number's 28-pixel row.
        ''' </summary>
        Friend chkLine2 As CheckBox = AddCheck("Line2", "Send on line 2")

        Public Sub InitControl(ByVal objDefine As DefAbbr.CFaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip, _
                               ByVal blnFax2nd As Boolean, Optional ByVal blnPrefixSuffix As Boolean = False, Optional ByVal objDeviceInfo As MfpData.CDevice = Nothing)
            InitField(txtPhoneNumber, objDefine.PhoneNumber, PsaInputText.ControlType.Char, objLabelNecessary, objToolTip)
            chkLine2.Visible = blnFax2nd
        End Sub

        Public Sub ObjectToGUI(ByVal objFaxMode As CFaxMode, ByVal objFaxCommonMode As CFaxCommonMode)
            txtPhoneNumber.Text = objFaxMode.PhoneNumber
            ' The box is ticked only when it is shown and the line is exactly "Line2". Any other
            ' value, or a hidden box, leaves it unticked. This relies on InitControl having
            ' already set Visible.
            chkLine2.Checked = chkLine2.Visible AndAlso objFaxCommonMode.CommLine.CommLine = "Line2"
        End Sub

        ''' <summary>
        ''' Both objects are changed in place. The references passed ByRef are not replaced.
        ''' </summary>
        Public Sub GUIToObject(ByRef objFaxMode As CFaxMode, ByRef objFaxCommonMode As CFaxCommonMode)
            objFaxMode.PhoneNumber = txtPhoneNumber.Text
            objFaxCommonMode.CommLine.CommLine = If(chkLine2.Checked, "Line2", "Line1")
        End Sub

    End Class
End Namespace
