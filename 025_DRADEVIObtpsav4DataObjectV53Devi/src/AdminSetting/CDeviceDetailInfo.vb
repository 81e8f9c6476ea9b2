' Groups a device's detail settings, seven sub-objects from the DetailInfo namespace, into one
' record with a deep Copy and a member-wise Equals. The constructor creates six of them; Sensor
' stays Nothing until a caller assigns it, so Copy and Equals both treat it as optional. Copy
' calls each part's own Copy into a fresh instance, and Equals compares the parts in field order
' and stops at the first mismatch.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo


Namespace AdminSetting

	''' <summary>
	''' 機器詳細情報　情報の格納クラス
	''' </summary>
	Public Class CDeviceDetailInfo

		Private myDeviceGeneralInfo As CDeviceGeneralInfo
		Private myLoadingOption As CLoadingOption
		Private myControllerInfList As CControllerInfList
		Private mySupportFunction As CSupportFunction
		''' <summary>
		''' Unlike the other members, this one may be Nothing, since the constructor leaves it
		''' unset.
		''' </summary>
		Private mySensor As CSensor
		Private myExtensionFunction As CExtensionFunction
		Private mySystemConnection As CSystemConnection

		Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
			Set(ByVal Value As CDeviceGeneralInfo)
				myDeviceGeneralInfo = Value
			End Set
			Get
				Return myDeviceGeneralInfo
			End Get
		End Property

		Public Property LoadingOption() As CLoadingOption
			Set(ByVal Value As CLoadingOption)
				myLoadingOption = Value
			End Set
			Get
				Return myLoadingOption
			End Get
		End Property

		Public Property ControllerInfList() As CControllerInfList
			Set(ByVal Value As CControllerInfList)
				myControllerInfList = Value
			End Set
			Get
				Return myControllerInfList
			End Get
		End Property

		Public Property SupportFunction() As CSupportFunction
			Set(ByVal Value As CSupportFunction)
				mySupportFunction = Value
			End Set
			Get
				Return mySupportFunction
			End Get
		End Property

		Public Property Sensor() As CSensor
			Set(ByVal Value As CSensor)
				mySensor = Value
			End Set
			Get
				Return mySensor
			End Get
		End Property

		Public Property ExtensionFunction() As CExtensionFunction
			Set(ByVal Value As CExtensionFunction)
				myExtensionFunction = Value
			End Set
			Get
				Return myExtensionFunction
			End Get
		End Property

		Public Property SystemConnection() As CSystemConnection
			Set(ByVal Value As CSystemConnection)
				mySystemConnection = Value
			End Set
			Get
				Return mySystemConnection
			End Get
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
			myDeviceGeneralInfo = New CDeviceGeneralInfo
			myLoadingOption = New CLoadingOption
			myControllerInfList = New CControllerInfList
			mySupportFunction = New CSupportFunction
			myExtensionFunction = New CExtensionFunction
			mySystemConnection = New CSystemConnection
		End Sub

        Public Function Copy() As CDeviceDetailInfo

            Dim objInfo As CDeviceDetailInfo
            ' The new instance already has fresh sub-objects from its constructor; each one is
            ' replaced below by a copy of this instance's value.
            objInfo = New CDeviceDetailInfo

            With objInfo
                .DeviceGeneralInfo = DeviceGeneralInfo.Copy
                .LoadingOption = LoadingOption.Copy
                .ControllerInfList = ControllerInfList.Copy
                .SupportFunction = SupportFunction.Copy
                ' Copying only when present keeps the copy's Sensor Nothing when this one is
                ' Nothing, since the new instance's constructor never sets it.
                If Sensor IsNot Nothing Then .Sensor = Sensor.Copy
                .ExtensionFunction = ExtensionFunction.Copy
                .SystemConnection = SystemConnection.Copy
            End With

            ' Assigning to the function name sets the return value, the same as Return objInfo.
            Copy = objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean

            With objInfo
                If (DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False) Then Return False
                If (LoadingOption.Equals(.LoadingOption) = False) Then Return False
                If (ControllerInfList.Equals(.ControllerInfList) = False) Then Return False
                If (SupportFunction.Equals(.SupportFunction) = False) Then Return False
                ' If either side lacks a Sensor, the two are equal only when both are Nothing:
                ' Nothing against a CSensor returns False, while Nothing against Nothing falls
                ' through to the remaining checks.
                If Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Sensor IsNot .Sensor Then Return False
                ElseIf (Sensor.Equals(.Sensor) = False) Then
                    Return False
                End If
                If (ExtensionFunction.Equals(.ExtensionFunction) = False) Then Return False
                If (SystemConnection.Equals(.SystemConnection) = False) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
