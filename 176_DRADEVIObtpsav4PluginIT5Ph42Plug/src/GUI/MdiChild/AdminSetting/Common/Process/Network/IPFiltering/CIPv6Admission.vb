' Maps admin-setting type codes onto the six parts of an IPv6 admission panel: one enable switch
' and five address-range rows. The panel is passed in as a plain Control, and every public method
' first casts it to MfpIPv6AdmissionSetting. Each method then picks the matching part with a
' Select Case to read its value or text, hand it back, make it visible, or build its default
' string from the original device setting. InitControl sets up all six parts in one call, using
' define items from GetDefineItem for the range rows. A type code outside the six gives an empty
' string from the string getters, Nothing from GetControl, and no change from VisibleTargetPanel.
#Region " Option "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DeviceInfoDetail.Parameter.Filtering

Imports DeviceCIPv6Admission = DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter.CIPv6Admission
Imports DefineCIPv6Admission = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DeviceInfoDetail.Parameter.Filtering.CIPv6Admission

#End Region

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.IPFiltering
	''' <summary>
	''' Every member is Shared and the class keeps no fields, so the panel must be passed in on each
	''' call and nothing is remembered between calls.
	''' </summary>
	Public Class CIPv6Admission

#Region " Public Methods "

#Region " Get Information "

		''' <summary>
		''' Get Control Type
		''' </summary>
		''' <param name="objControl">Control</param>
		''' <returns>MfpIPv6AdmissionSetting</returns>
		''' <remarks>Get Control Type</remarks>
		Private Shared Function GetControlType(ByVal objControl As Control) As MfpIPv6AdmissionSetting

			' DirectCast throws InvalidCastException for any control that is not an
			' MfpIPv6AdmissionSetting or derived from it, so callers must route only this panel
			' here. A Nothing control casts to Nothing and then fails at the first member access
			' in the caller.
			Return DirectCast(objControl, MfpIPv6AdmissionSetting)

		End Function

		''' <summary>
		''' Build value of control.
		''' </summary>
		''' <param name="objControl">Kind of ctl.</param>
		''' <param name="enmType">Type of ctl.</param>
		''' <returns>Value of ctl.</returns>
		''' <remarks>Build value of control.</remarks>
		Public Overloads Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

			' Stays the empty string when enmType is none of the six admission types, so callers
			' cannot tell an unknown type from an empty value.
			Dim strReturn As String = ""
			Dim objIPFiltering As MfpIPv6AdmissionSetting = GetControlType(objControl)

			'Get value.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
					' This method reads each part through GetValue, while GetDisplayValue below
					' reads the same parts through GetText; the choice of call is the only
					' difference between the two methods.
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionEnable.GetValue

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange1.GetValue

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange2.GetValue

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange3.GetValue

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange4.GetValue

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange5.GetValue

			End Select

			' Clearing the local only drops this method's reference; the panel and its parts are
			' left as they are.
			objIPFiltering = Nothing

			Return strReturn

		End Function
		''' <summary>
		''' Build value of control.
		''' </summary>
		''' <param name="objControl">Kind of ctl.</param>
		''' <param name="enmType">Type of ctl.</param>
		''' <returns>Value of ctl.</returns>
		''' <remarks>Build value of control.</remarks>
		Public Overloads Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

			' Empty for any type outside the six, the same as GetDisplayData.
			Dim strReturn As String = ""
			Dim objIPFiltering As MfpIPv6AdmissionSetting = GetControlType(objControl)

			'Get value.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionEnable.GetText

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange1.GetText

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange2.GetText

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange3.GetText

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange4.GetText

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange5.GetText

			End Select

			objIPFiltering = Nothing

			Return strReturn

		End Function

		''' <summary>
		''' Get controls
		''' </summary>
		''' <param name="objControl">Kind of ctl.</param>
		''' <param name="enmType">Type of ctl.</param>
		''' <returns>Control.</returns>
		''' <remarks>Get controls</remarks>
		Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

			' The sub-control is returned as a Control, so callers that need its own members must
			' cast it back.
			Dim objNetworkIPFiltering As MfpIPv6AdmissionSetting = GetControlType(objControl)

			'Get control.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
					Return objNetworkIPFiltering.ctlIPv6FilteringAdmissionEnable

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
					Return objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange1

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
					Return objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange2

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
					Return objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange3

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
					Return objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange4

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
					Return objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange5

				' Callers must check for Nothing here before using the result.
				Case Else
					objNetworkIPFiltering = Nothing
					Return Nothing

			End Select

		End Function

		''' <summary>
		''' Get default value.
		''' </summary>
		''' <param name="objOriginalDeviceAdminSetting">Original device admin setting</param>
		''' <param name="enmType">Type of ctl.</param>
		''' <param name="objControl">Kind of ctl</param>
		''' <returns>Default value.</returns>
		''' <remarks>Get default value</remarks>
		Public Overloads Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

			Dim strReturn As String = ""
			' Casts with DirectCast directly instead of through GetControlType, with the same
			' effect and the same exception on a wrong control type.
			Dim objIPFiltering As MfpIPv6AdmissionSetting = DirectCast(objControl, MfpIPv6AdmissionSetting)
			' This chain runs before the Select, even for the enable case. NetworkSetting,
			' IPFiltering and IPv6Admission must all be set on the original setting, or the method
			' throws before any value is built.
			Dim objCIPFiltering_IPv6Admission As DeviceCIPv6Admission = objOriginalDeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission

			'Get value.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
					' The enable default is the string form of IsEnable taken straight from the
					' device object. The switch control is not involved, unlike the range rows
					' below.
					strReturn = objCIPFiltering_IPv6Admission.IsEnable.ToString

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
					' Row N looks up the device item with the string key N, here "1", and calls
					' GetItemByIndex twice, once for the start and once for the end address. The
					' row's own CreateValueList then joins the pair into the single string format
					' that row uses. For example, Range3 reads GetItemByIndex("3") and formats it
					' with ctlIPv6FilteringAdmissionRange3.
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange1.CreateValueList(objCIPFiltering_IPv6Admission.GetItemByIndex("1").StartAddress, objCIPFiltering_IPv6Admission.GetItemByIndex("1").EndAddress)

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange2.CreateValueList(objCIPFiltering_IPv6Admission.GetItemByIndex("2").StartAddress, objCIPFiltering_IPv6Admission.GetItemByIndex("2").EndAddress)

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange3.CreateValueList(objCIPFiltering_IPv6Admission.GetItemByIndex("3").StartAddress, objCIPFiltering_IPv6Admission.GetItemByIndex("3").EndAddress)

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange4.CreateValueList(objCIPFiltering_IPv6Admission.GetItemByIndex("4").StartAddress, objCIPFiltering_IPv6Admission.GetItemByIndex("4").EndAddress)

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
					strReturn = objIPFiltering.ctlIPv6FilteringAdmissionRange5.CreateValueList(objCIPFiltering_IPv6Admission.GetItemByIndex("5").StartAddress, objCIPFiltering_IPv6Admission.GetItemByIndex("5").EndAddress)

			End Select

			objCIPFiltering_IPv6Admission = Nothing

			Return strReturn

		End Function

		''' <summary>
		''' Visible target control
		''' </summary>
		''' <param name="objControl">Kind of ctl.</param>
		''' <param name="enmType">Type of ctl.</param>
		''' <remarks>Visible target control</remarks>
		Public Overloads Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

			' Only ever sets Visible to True. This method never hides a part, and an unmatched
			' type changes nothing.
			Dim objNetworkIPFiltering As MfpIPv6AdmissionSetting = GetControlType(objControl)

			'Visible target control			
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
					objNetworkIPFiltering.ctlIPv6FilteringAdmissionEnable.Visible = True

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1
					objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange1.Visible = True

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2
					objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange2.Visible = True

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3
					objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange3.Visible = True

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4
					objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange4.Visible = True

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5
					objNetworkIPFiltering.ctlIPv6FilteringAdmissionRange5.Visible = True

			End Select

			objNetworkIPFiltering = Nothing

		End Sub

#End Region 'Get Information

#Region " Invoke Button Click Methods "

#Region " Get Control Data Methods "

		''' <summary>
		''' Obtaines newest settings from GUI.
		''' </summary>
		''' <param name="objDeviceAdminSetting">Settings object.</param>
		''' <remarks>Obtains newest settings from GUI.</remarks>
		Public Overloads Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

			' Adds only the cast; the settings object is passed on to the panel's own GUIToObject,
			' which does the reading.
			Dim objIPFiltering As MfpIPv6AdmissionSetting = GetControlType(objControl)

			'Get IPv6 admission info from GUI.
			objIPFiltering.GUIToObject(objDeviceAdminSetting)

		End Sub

#End Region 'Get Control Data Methods

#End Region 'Invoke Button Click Methods

#Region " Reset Data Methods "

		''' <summary>
		''' Initiates default value.
		''' </summary>
		''' <param name="objControl">Control</param>
		''' <param name="objParameterInfo">Properties of setting item.</param>
		''' <remarks>Initiates default value.</remarks>
		Public Overloads Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)

			' The enable switch takes its on and off labels from objParameterInfo, while each
			' range row below takes two define items. All six parts share the panel's ToolTip1 and
			' are told to show their value on the spread.
			Dim objIPFiltering As MfpIPv6AdmissionSetting = GetControlType(objControl)

			'Set value to controls.
			objIPFiltering.ctlIPv6FilteringAdmissionEnable.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objIPFiltering.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			' The first GetDefineItem call relies on blnFrom defaulting to True and gets the
			' start-address item; the second passes False and gets the end-address item.
			' GetDefineItem sends all five range types through one branch, so rows 1 to 5 receive
			' the same start/end pair. Only the control being set up differs.
			objIPFiltering.ctlIPv6FilteringAdmissionRange1.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1, False), PsaInputTextIPV6.ControlTypeIPV6.Input, objIPFiltering.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			objIPFiltering.ctlIPv6FilteringAdmissionRange2.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2, False), PsaInputTextIPV6.ControlTypeIPV6.Input, objIPFiltering.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			objIPFiltering.ctlIPv6FilteringAdmissionRange3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3, False), PsaInputTextIPV6.ControlTypeIPV6.Input, objIPFiltering.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			objIPFiltering.ctlIPv6FilteringAdmissionRange4.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4, False), PsaInputTextIPV6.ControlTypeIPV6.Input, objIPFiltering.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			objIPFiltering.ctlIPv6FilteringAdmissionRange5.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5, False), PsaInputTextIPV6.ControlTypeIPV6.Input, objIPFiltering.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			objIPFiltering = Nothing

		End Sub

#End Region 'Reset Data Methods

#End Region 'Public Methods

#Region " Private Methods "

		''' <summary>
		''' Get Define Item
		''' </summary>
		''' <param name="enmType">Type of ctl.</param>
		''' <param name="blnFrom">Is From</param>
		''' <returns>CDefineItem</returns>
		''' <remarks>Get Define Item</remarks>
		Private Overloads Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal blnFrom As Boolean = True) As CDefineItem

			' Every branch reads from the shared definition object
			' DefDeviceInfoDetail_Filtering.IPv6Admission. No device data or control is consulted,
			' so the result depends only on enmType and blnFrom.
			Dim objIPFiltering_IPv6Admission As DefineCIPv6Admission = DefDeviceInfoDetail_Filtering.IPv6Admission

			'Get value.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionEnable
					Return objIPFiltering_IPv6Admission.Enable

				' The five range types are grouped into a single case, because the definition
				' holds one AddressRange entry that serves as the template for every row.
				Case CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange1, CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange2, _
						CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange3, CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange4, CConst.TypeAdminSetting.ctlIPv6FilteringAdmissionRange5

					' blnFrom picks the side of the range: True gives StartAddress and False gives
					' EndAddress. For example, GetDefineItem(ctlIPv6FilteringAdmissionRange2,
					' False) returns AddressRange.EndAddress.
					If blnFrom = True Then
						Return objIPFiltering_IPv6Admission.AddressRangeList.AddressRange.StartAddress
					Else
						Return objIPFiltering_IPv6Admission.AddressRangeList.AddressRange.EndAddress
					End If

				' Nothing is returned for any type outside the six handled here.
				Case Else
					objIPFiltering_IPv6Admission = Nothing
					Return Nothing

			End Select

		End Function

#End Region 'Private Methods

	End Class
End Namespace
