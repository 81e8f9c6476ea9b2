' Groups four DetailInfo parts into one device configuration object that XmlSerializer writes
' under the DataObjectV32.Device.AdminSetting namespace. Copy and Equals here do no comparing or
' copying of their own; each hands every part to that part's own Copy or Equals.
Imports System.Xml.Serialization

Namespace AdminSetting
	''' <summary>
	''' Configuration information of Device
	''' </summary>
	''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting")> _
	Public Class CDeviceDetailInfo
		''' <summary>
		''' Each part is created with New, so a fresh instance never has a Nothing part when Copy or
		''' Equals calls into it.
		''' </summary>
		Private myDeviceGeneralInfo As New DetailInfo.CDeviceGeneralInfo
		Private myLoadingOption As New DetailInfo.CLoadingOption
		Private myControllerInfList As New DetailInfo.CControllerInfList
		Private mySupportFunction As New DetailInfo.CSupportFunction

		Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
			Get
				Return Me.myDeviceGeneralInfo
			End Get
			Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
				Me.myDeviceGeneralInfo = Value
			End Set
		End Property

		Public Property LoadingOption() As DetailInfo.CLoadingOption
			Get
				Return Me.myLoadingOption
			End Get
			Set(ByVal Value As DetailInfo.CLoadingOption)
				Me.myLoadingOption = Value
			End Set
		End Property

		Public Property ControllerInfList() As DetailInfo.CControllerInfList
			Get
				Return Me.myControllerInfList
			End Get
			Set(ByVal Value As DetailInfo.CControllerInfList)
				Me.myControllerInfList = Value
			End Set
		End Property

		Public Property SupportFunction() As DetailInfo.CSupportFunction
			Get
				Return Me.mySupportFunction
			End Get
			Set(ByVal Value As DetailInfo.CSupportFunction)
				Me.mySupportFunction = Value
			End Set
		End Property

		''' <summary>
		''' Copy content of current Object into New CDeviceDetailInfo object
		''' </summary>
		''' <returns>CDeviceDetailInfo object</returns>
		''' <remarks></remarks>
		Public Function Copy() As CDeviceDetailInfo
			' The result holds whatever each part's own Copy returns, so how independent it is
			' depends on those Copy methods.
			Dim tmpObj As New CDeviceDetailInfo
			With tmpObj
				.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
				.LoadingOption = Me.LoadingOption.Copy
				.ControllerInfList = Me.ControllerInfList.Copy
				.SupportFunction = Me.SupportFunction.Copy
			End With
			Return tmpObj
		End Function

		''' <summary>
		''' Compare current object with other to verify data 
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
			' The parts are compared in a fixed order and the method returns False at the first
			' part that differs. A Nothing objInfo throws when .DeviceGeneralInfo is read.
			With objInfo
				If Not (Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo)) Then Return False
				If Not (Me.LoadingOption.Equals(.LoadingOption)) Then Return False
				If Not (Me.ControllerInfList.Equals(.ControllerInfList)) Then Return False
				If Not (Me.SupportFunction.Equals(.SupportFunction)) Then Return False
			End With
			Return True
		End Function

	End Class

End Namespace
