' Static helpers that give callers one entry point per task for the five scan-service editors on
' an MfpScanServiceSetting panel. Each public method that takes a Control first casts it through
' GetControlType, then branches on the CConst.TypeAdminSetting value to reach the matching editor.
' A kind outside the five scan-service cases gets an empty string, no change, or Nothing,
' depending on the method. GetDefaultData reads the same five settings from the device's network
' web-service scan-service data instead of from the GUI. InitControl sets up every editor with its
' definition item, the panel's shared tooltip and the parameter info.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    Public Class CScanServiceSetting

        ''' <summary>
        ''' DirectCast throws InvalidCastException for any control that is not an
        ''' MfpScanServiceSetting or a subclass of it. Nothing is passed through unchanged, so the
        ''' calling method then fails with a NullReferenceException when it touches an editor.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpScanServiceSetting
            Return DirectCast(objControl, MfpScanServiceSetting)
        End Function

        ''' <summary>
        ''' Returns the editor's GetValue result. Any kind without a case below leaves the empty
        ''' string set on the next line.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strData As String = ""
            Dim objCtrlType As MfpScanServiceSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlScanServiceEnable
                    strData = objCtrlType.ctlScanServiceEnable.GetValue()

                Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                    strData = objCtrlType.ctlScanServiceScannerName.GetValue()

                Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                    strData = objCtrlType.ctlScanServicePlaceName.GetValue()

                Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                    strData = objCtrlType.ctlScanServiceScannerInfo.GetValue()

                Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                    strData = objCtrlType.ctlScanServiceTimeOut.GetValue()

            End Select
            objCtrlType = Nothing
            Return strData
        End Function

        ''' <summary>
        ''' Same branching as GetDisplayData, but calls GetText instead of GetValue, so the result
        ''' is whatever each editor reports as its text rather than its value.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, _
                                       ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""
            Dim objCtrlType As MfpScanServiceSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlScanServiceEnable
                    strValue = objCtrlType.ctlScanServiceEnable.GetText()

                Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                    strValue = objCtrlType.ctlScanServiceScannerName.GetText()

                Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                    strValue = objCtrlType.ctlScanServicePlaceName.GetText()

                Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                    strValue = objCtrlType.ctlScanServiceScannerInfo.GetText()

                Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                    strValue = objCtrlType.ctlScanServiceTimeOut.GetText()

            End Select
            ' Clearing the local reference has no effect on the returned string.
            objCtrlType = Nothing
            Return strValue
        End Function

        ''' <summary>
        ''' Unlike the two getters above, an unmatched kind yields Nothing rather than an empty
        ''' string, so callers must check the result before using it as a control.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, _
                                        ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objCtrlType As MfpScanServiceSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlScanServiceEnable
                    Return objCtrlType.ctlScanServiceEnable
                Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                    Return objCtrlType.ctlScanServiceScannerName
                Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                    Return objCtrlType.ctlScanServicePlaceName
                Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                    Return objCtrlType.ctlScanServiceScannerInfo
                Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                    Return objCtrlType.ctlScanServiceTimeOut
                Case Else
                    objCtrlType = Nothing
                    Return Nothing
            End Select
        End Function
        ''' <summary>
        ''' Reads the device data object, not the panel. The chain
        ''' NetworkSetting.WebService.ScanService must be non-null, or the next line throws before
        ''' any case is tested.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim strRtn As String = ""
            Dim objScanService As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CScanService = objOriginalDeviceAdminSetting.NetworkSetting.WebService.ScanService
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlScanServiceEnable
                    ' CStr on a Boolean yields "True" or "False", not the text shown by the on/off
                    ' editor.
                    strRtn = CStr(objScanService.IsEnable)
                Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                    strRtn = objScanService.ScannerName
                Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                    strRtn = objScanService.PlaceName
                Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                    strRtn = objScanService.ScannerInfo
                Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                    ' TimeOut is assigned straight to the String result. An unmatched kind keeps
                    ' the empty string.
                    strRtn = objScanService.TimeOut
            End Select
            objScanService = Nothing
            Return strRtn
        End Function
        ''' <summary>
        ''' Only ever sets one editor's Visible to True. It never hides the other editors, so hiding
        ''' them first is left to the caller. An unmatched kind changes nothing.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objCtrlType As MfpScanServiceSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlScanServiceEnable
                    objCtrlType.ctlScanServiceEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                    objCtrlType.ctlScanServiceScannerName.Visible = True
                Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                    objCtrlType.ctlScanServicePlaceName.Visible = True
                Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                    objCtrlType.ctlScanServiceScannerInfo.Visible = True
                Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                    objCtrlType.ctlScanServiceTimeOut.Visible = True
            End Select
            objCtrlType = Nothing
        End Sub
        ''' <summary>
        ''' The setting object is passed ByRef on to the panel's own GUIToObject, which does the
        ''' actual copying from the editors into it.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            Dim objCtrlType As MfpScanServiceSetting = GetControlType(objControl)
            ' The enable editor takes its on and off messages from the parameter info rather than
            ' a definition item. The four text editors below each get a definition item from
            ' GetDefineItem, a TextBox input type, and a not-read-only flag.
            objCtrlType.ctlScanServiceEnable.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objCtrlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtrlType.ctlScanServiceScannerName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceScannerName), PsaInputText.ControlType.TextBox, objCtrlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objCtrlType.ctlScanServicePlaceName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServicePlaceName), PsaInputText.ControlType.TextBox, objCtrlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objCtrlType.ctlScanServiceScannerInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceScannerInfo), PsaInputText.ControlType.TextBox, objCtrlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objCtrlType.ctlScanServiceTimeOut.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceTimeOut), PsaInputText.ControlType.TextBox, objCtrlType.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            objCtrlType = Nothing
        End Sub

        ''' <summary>
        ''' Maps a kind to its fixed validator definition under
        ''' DefDeviceInfoDetail_WebService.ScanService. Any other kind returns Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlScanServiceEnable
                    Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.Enable
                Case CConst.TypeAdminSetting.ctlScanServiceScannerName
                    Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.ScannerName
                Case CConst.TypeAdminSetting.ctlScanServicePlaceName
                    Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.PlaceName
                Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
                    Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.ScannerInfo
                Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
                    Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.TimeOut
                Case Else
                    Return Nothing
            End Select
        End Function
    End Class

End Namespace
