' Two stateless sets of shared helpers link each CConst.TypeAdminSetting value to one child
' control of an admin settings panel, so callers can handle every setting through the same calls.
' CFtpSetting casts the passed control to MfpFtpSetting and, for six setting kinds, reads that
' child's value or text, hands back the child itself, makes it visible, or sets it up with its
' validation definition and tooltip. It also reads a kind's default from a CDeviceAdminSetting and
' passes saving to the panel's own GUIToObject. CIPFilteringInfo has the same method shapes over
' MfpIPFilteringInfo, but every one of its methods returns an empty string or Nothing, or changes
' nothing.
Imports DRADEVIO.BizProcess.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataConvertV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent.PsaGridView
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
    ''' <summary>
    ''' Each public method takes the panel as a plain Control and a setting kind, and switches on
    ''' the kind to pick the matching child of MfpFtpSetting. A kind outside the six FTP and proxy
    ''' kinds gives an empty string, Nothing, or no change.
    ''' </summary>
    Public Class CFtpSetting

		''' <summary>
		''' Get control
		''' </summary>
		''' <param name="objControl"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function GetControlType(objControl As System.Windows.Forms.Control) As MfpFtpSetting
			' The return relies on implicit conversion from Control to MfpFtpSetting. A control of
			' any other type throws InvalidCastException here, and Nothing passes through and
			' fails later when a child is read.
			Return objControl
		End Function

		''' <summary>
		''' Get the value to be shown on spread in string type
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			' Stays empty when enmType matches none of the cases below.
			Dim sDisplayData As String = ""
			Dim myControl As MfpFtpSetting = GetControlType(objControl)
			' The cases must cover the same kinds as GetDisplayValue, GetControl, GetDefaultData
			' and VisibleTargetPanel, so that each kind maps to the same child in every method.
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					' This method reads each child through GetValue, while GetDisplayValue reads
					' the same child through GetText. The two methods differ only in that
					' accessor.
					sDisplayData = myControl.ctlProxyServerAddress.GetValue()
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					sDisplayData = myControl.ctlProxyPortNo.GetValue()
				Case CConst.TypeAdminSetting.ctlFtpSending
					sDisplayData = myControl.ctlFtpSending.GetValue()
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					sDisplayData = myControl.ctlFtpPortNo.GetValue()
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					sDisplayData = myControl.ctlFtpTimeOut.GetValue()
                Case CConst.TypeAdminSetting.ctlFtpServer
                    sDisplayData = myControl.ctlFtpServer.GetValue()
			End Select
			' Only the local reference is cleared; the panel and its children are not disposed.
			myControl = Nothing
			Return sDisplayData
		End Function

		''' <summary>
		''' Get the value to be shown on control in string type
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim sDisplayValue As String = ""
			Dim myControl As MfpFtpSetting = GetControlType(objControl)
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					' Reads the same child as GetDisplayData but uses GetText, the form shown on
					' the control itself.
					sDisplayValue = myControl.ctlProxyServerAddress.GetText()
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					sDisplayValue = myControl.ctlProxyPortNo.GetText()
				Case CConst.TypeAdminSetting.ctlFtpSending
					sDisplayValue = myControl.ctlFtpSending.GetText()
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					sDisplayValue = myControl.ctlFtpPortNo.GetText()
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					sDisplayValue = myControl.ctlFtpTimeOut.GetText()
				Case CConst.TypeAdminSetting.ctlFtpServer
					sDisplayValue = myControl.ctlFtpServer.GetText()
			End Select
			myControl = Nothing
			Return sDisplayValue
		End Function

		''' <summary>
		''' Get control 
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
			' Returns the child control so callers can work on it directly. Nothing comes back for
			' an unmatched kind, so callers must check for it.
			Dim myControl As MfpFtpSetting = GetControlType(objControl)
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					Return myControl.ctlProxyServerAddress
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					Return myControl.ctlProxyPortNo
				Case CConst.TypeAdminSetting.ctlFtpSending
					Return myControl.ctlFtpSending
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					Return myControl.ctlFtpPortNo
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					Return myControl.ctlFtpTimeOut
                Case CConst.TypeAdminSetting.ctlFtpServer
                    Return myControl.ctlFtpServer
				Case Else
					myControl = Nothing
					Return Nothing
			End Select
		End Function

		''' <summary>
		''' Get default data 
		''' </summary>
		''' <param name="objOriginalDeviceAdminSetting"></param>
		''' <param name="enmType"></param>
		''' <param name="objControl"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDefaultData(objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Windows.Forms.Control) As String
			Dim sValue As String = ""
			' Reads NetworkSetting once from the setting passed in. A Nothing argument throws
			' NullReferenceException here, before any case runs.
			Dim objNetwork As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.CDeviceNetworkSetting = objOriginalDeviceAdminSetting.NetworkSetting
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					' The two proxy kinds read from FtpClient.Proxy, while the sending, port and
					' timeout kinds read from FtpClient itself.
					sValue = objNetwork.FtpClient.Proxy.ServerAddress
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					sValue = objNetwork.FtpClient.Proxy.PortNo
				Case CConst.TypeAdminSetting.ctlFtpSending
					' The enable flag is turned into text with ToString, and for a Boolean that
					' gives "True" or "False".
					sValue = objNetwork.FtpClient.IsEnable.ToString()
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					sValue = objNetwork.FtpClient.PortNo
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					sValue = objNetwork.FtpClient.TimeOut
                Case CConst.TypeAdminSetting.ctlFtpServer
                    ' Unlike the other five kinds, this one reads the Ftpd section of the network
                    ' setting instead of FtpClient.
                    sValue = objNetwork.Ftpd.IsEnable.ToString()
            End Select
			' Clears only the local reference; the NetworkSetting object held by the argument is
			' left as it was.
			objNetwork = Nothing
			Return sValue
		End Function

		''' <summary>
		''' Set visible true for control that is not bound data
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <remarks></remarks>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
			' Sets Visible to True on just the one child that matches; no other child is hidden or
			' shown.
			Dim myControl As MfpFtpSetting = GetControlType(objControl)
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlProxyServerAddress
					myControl.ctlProxyServerAddress.Visible = True
				Case CConst.TypeAdminSetting.ctlProxyPortNo
					myControl.ctlProxyPortNo.Visible = True
				Case CConst.TypeAdminSetting.ctlFtpSending
					myControl.ctlFtpSending.Visible = True
				Case CConst.TypeAdminSetting.ctlFtpPortNo
					myControl.ctlFtpPortNo.Visible = True
				Case CConst.TypeAdminSetting.ctlFtpTimeOut
					myControl.ctlFtpTimeOut.Visible = True
                Case CConst.TypeAdminSetting.ctlFtpServer
                    myControl.ctlFtpServer.Visible = True
			End Select
			myControl = Nothing
		End Sub

		''' <summary>
		''' Export data from GUI controls to object data
		''' </summary>
		''' <param name="objControl"> Panel user control</param>
		''' <param name="objDeviceAdminSetting">Admin setting object data need to update</param>
		''' <remarks></remarks>
		Public Shared Sub GUIToObject(objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' The panel's own GUIToObject does the copying. Because the setting is passed ByRef,
            ' that method may replace the caller's object as well as change it.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
		End Sub

		''' <summary>
		''' Init control status
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="objParameterInfo"></param>
		''' <remarks></remarks>
		Public Shared Sub InitControl(objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
			' Each child is set up with the shared ToolTip1 and the same parameter info, and is
			' flagged to show its value on the spread.
			Dim myControl As MfpFtpSetting = GetControlType(objControl)
			' The address uses alphanumeric input, the two port numbers use Numeric, and the
			' timeout uses NumericNull. Each takes its limits from GetDefineItem for its kind.
			myControl.ctlProxyServerAddress.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProxyServerAddress), ControlType.AlphanumericInput, myControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			myControl.ctlProxyPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProxyPortNo), ControlType.Numeric, myControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			' The sending and server switches take the on and off messages from objParameterInfo
			' instead of a define item. For that reason GetDefineItem is never asked for the
			' server kind.
			myControl.ctlFtpSending.InitControl(objParameterInfo.OnMessage(), objParameterInfo.OffMessage(), myControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			myControl.ctlFtpPortNo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFtpPortNo), ControlType.Numeric, myControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			myControl.ctlFtpTimeOut.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFtpTimeOut), ControlType.NumericNull, myControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' The server switch is set up like the sending switch, with the same on and off
            ' messages.
            myControl.ctlFtpServer.InitControl(objParameterInfo.OnMessage(), objParameterInfo.OffMessage(), myControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			myControl = Nothing
        End Sub

		''' <summary>
		''' Get define item
		''' </summary>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            ' All define items come from the FtpClient definitions in Define.Validater, including
            ' the ones for the proxy kinds.
            Dim objDefDeviceInfoDetail_FtpClient As Define.Objects.DeviceInfoDetail.CFtpClient = Define.Validater.DefDeviceInfoDetail_FtpClient
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlProxyServerAddress
                    Return objDefDeviceInfoDetail_FtpClient.Proxy.ServerAddress
                Case CConst.TypeAdminSetting.ctlProxyPortNo
                    Return objDefDeviceInfoDetail_FtpClient.Proxy.PortNo
                Case CConst.TypeAdminSetting.ctlFtpSending
                    ' The sending kind maps to the Enable definition, but InitControl does not use
                    ' it, because the sending switch is set up from the on and off messages.
                    Return objDefDeviceInfoDetail_FtpClient.Enable
                Case CConst.TypeAdminSetting.ctlFtpPortNo
                    Return objDefDeviceInfoDetail_FtpClient.PortNo
                Case CConst.TypeAdminSetting.ctlFtpTimeOut
                    Return objDefDeviceInfoDetail_FtpClient.TimeOut
                Case CConst.TypeAdminSetting.ctlFtpServer
                    ' There is no FtpClient definition for the server kind, so Nothing is
                    ' returned.
                    Return Nothing
                Case Else
                    objDefDeviceInfoDetail_FtpClient = Nothing
                    Return Nothing
            End Select
        End Function
	End Class
	
	''' <summary>
	''' Same entry points as CFtpSetting, cast to MfpIPFilteringInfo. No setting kind has a case
	''' here, so every kind falls through to the empty result.
	''' </summary>
	Public Class CIPFilteringInfo

		''' <summary>
		''' Get control
		''' </summary>
		''' <param name="objControl"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function GetControlType(objControl As System.Windows.Forms.Control) As MfpIPFilteringInfo
			' Same implicit conversion as in CFtpSetting. A control that is not an
			' MfpIPFilteringInfo throws InvalidCastException.
			Return objControl
		End Function

		''' <summary>
		''' Get the value to be shown on spread in string type
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim sDisplayData As String = ""
			Dim myControl As MfpIPFilteringInfo = GetControlType(objControl)
			' With no cases, every kind returns the empty string set above.
			Select Case enmType
			End Select
			myControl = Nothing
			Return sDisplayData
		End Function

		''' <summary>
		''' Get the value to be shown on control in string type
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim sDisplayValue As String = ""
			Dim myControl As MfpIPFilteringInfo = GetControlType(objControl)
			' With no cases, every kind returns the empty string.
			Select Case enmType
			End Select
			myControl = Nothing
			Return sDisplayValue
		End Function

		''' <summary>
		''' Get control 
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
			Dim myControl As MfpIPFilteringInfo = GetControlType(objControl)
			' Every kind reaches Case Else, so Nothing is always returned and callers must handle
			' it.
			Select Case enmType
				Case Else
					myControl = Nothing
					Return Nothing
			End Select
		End Function

		''' <summary>
		''' Get default data 
		''' </summary>
		''' <param name="objOriginalDeviceAdminSetting"></param>
		''' <param name="enmType"></param>
		''' <param name="objControl"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDefaultData(objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Windows.Forms.Control) As String
            ' The empty string is returned for every kind; the setting object passed in is never
            ' read.
            Dim sValue As String = ""
		    Dim oObj As CDeviceAdminSetting = objOriginalDeviceAdminSetting
			Select Case enmType
				Case Else
			End Select
		    oObj = Nothing
			Return sValue
		End Function

		''' <summary>
		''' Set visible true for control that is not bound data
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <remarks></remarks>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
			Dim myControl As MfpIPFilteringInfo = GetControlType(objControl)
			' No child is made visible for any kind.
			Select Case enmType
				Case Else
			End Select
			myControl = Nothing
		End Sub

		''' <summary>
		''' Export data from GUI controls to object data
		''' </summary>
		''' <param name="objControl"> Panel user control</param>
		''' <param name="objDeviceAdminSetting">Admin setting object data need to update</param>
		''' <remarks></remarks>
		Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
		End Sub

		''' <summary>
		''' Init control status
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="objParameterInfo"></param>
		''' <remarks></remarks>
		Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
			' The cast still runs, so a control of the wrong type throws here even though nothing
			' is set up afterward.
			Dim myControl As MfpIPFilteringInfo = GetControlType(objControl)
			myControl = Nothing
		End Sub

		''' <summary>
		''' Get define item
		''' </summary>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            ' The kind is copied but not used, and Nothing is returned for every kind.
            Dim objAdminSetting As CConst.TypeAdminSetting = enmType
			Return Nothing
		End Function

	End Class
End Namespace
