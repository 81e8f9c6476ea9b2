' Groups four parts of a device's details, each an object from the DetailInfo namespace created at
' construction. Copy builds a new instance whose parts are whatever each part's own Copy returns.
' Equals asks each part's Equals in the same order and stops at the first mismatch.
Namespace AdminSetting
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting")> _
Public Class CDeviceDetailInfo

#Region "Declarations"
	''' <summary>
	''' The initializers keep every part non-Nothing on a new instance or an XML-deserialized one
	''' without that element; Copy and Equals rely on this, since they call into each part without a
	''' check.
	''' </summary>
	Private myDeviceGeneralInfo As DetailInfo.CDeviceGeneralInfo = New DetailInfo.CDeviceGeneralInfo()
	Private myLoadingOption As DetailInfo.CLoadingOption = New DetailInfo.CLoadingOption()
	Private myControllerInfList As DetailInfo.CControllerInfList = New DetailInfo.CControllerInfList()
	Private mySupportFunction As DetailInfo.CSupportFunction = New DetailInfo.CSupportFunction()

#End Region

#Region "Properties"
	Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
		Get
			Return myDeviceGeneralInfo
		End Get
		Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
			myDeviceGeneralInfo = Value
		End Set
	End Property

	Public Property LoadingOption() As DetailInfo.CLoadingOption
		Get
			Return myLoadingOption
		End Get
		Set(ByVal Value As DetailInfo.CLoadingOption)
			myLoadingOption = Value
		End Set
	End Property

	Public Property ControllerInfList() As DetailInfo.CControllerInfList
		Get
			Return myControllerInfList
		End Get
		Set(ByVal Value As DetailInfo.CControllerInfList)
			myControllerInfList = Value
		End Set
	End Property

	Public Property SupportFunction() As DetailInfo.CSupportFunction
		Get
			Return mySupportFunction
		End Get
		Set(ByVal Value As DetailInfo.CSupportFunction)
			mySupportFunction = Value
		End Set
	End Property
#End Region

#Region "Public Method(s)"
	Public Function Copy() As CDeviceDetailInfo
		Dim objInfo As New CDeviceDetailInfo()
		With objInfo
			' A part that is Nothing makes its line throw NullReferenceException, and the partly
			' filled objInfo is dropped.
			.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
			.LoadingOption = Me.LoadingOption.Copy()
			.ControllerInfList = Me.ControllerInfList.Copy()
			.SupportFunction = Me.SupportFunction.Copy
			
		End With
		Return objInfo
	End Function

	Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
		With objInfo
			' objInfo must not be Nothing, because this first access inside the With block
			' dereferences it.
			If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then Return False
			If Not Me.LoadingOption.Equals(.LoadingOption) Then Return False
			If Not Me.ControllerInfList.Equals(.ControllerInfList) Then Return False
            If Not Me.SupportFunction.Equals(.SupportFunction) Then Return False
           
		End With
		Return True
	End Function
#End Region

#Region "Constructor(s)"
	Public Sub New()

	End Sub
#End Region
End Class
End Namespace
