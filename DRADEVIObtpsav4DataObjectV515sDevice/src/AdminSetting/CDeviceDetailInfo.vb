' Groups several sections of detailed device information into one object whose Copy and Equals
' delegate to each section in turn. The constructor fills every section except the sensor, so
' Sensor starts as Nothing. Both methods treat the sensor as optional and use the other sections
' without any Nothing check. The section types come from the imported DetailInfo namespace.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.DetailInfo
Imports System.Xml.Serialization


Namespace AdminSetting
	''' <summary>
	''' デバイス詳細情報
	''' </summary>
	''' <remarks>
	''' @Version   : 1.0 
	''' @Date      : 2008.06.26
	''' </remarks>
	Public Class CDeviceDetailInfo

        ''' <summary>装置詳細一般情報</summary>
		Private myDeviceGeneralInfo As CDeviceGeneralInfo
		''' <summary>機器内在情報一覧</summary>
		Private myLoadingOption As CLoadingOption
		''' <summary>機器内在情報一覧</summary>
		Private myControllerInfList As CControllerInfList
		''' <summary>オプション構成一覧</summary>
		Private mySupportFunction As CSupportFunction
		''' <summary>センサー情報一覧</summary>
		Private mySensor As CSensor
		''' <summary>拡張機能情報一覧</summary>
		Private myExtensionFunction As CExtensionFunction
        ''' <summary>対応システム接続情報一覧</summary>
        Private mySystemConnection As CSystemConnection


		''' <summary>
		''' 装置詳細一般情報
		''' </summary>
		Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
			Get
				Return Me.myDeviceGeneralInfo
			End Get
			Set(ByVal value As CDeviceGeneralInfo)
				Me.myDeviceGeneralInfo = value
			End Set
		End Property

		''' <summary>
		''' 機器内在情報
		''' </summary>
		Public Property LoadingOption() As CLoadingOption
			Get
				Return Me.myLoadingOption
			End Get
			Set(ByVal value As CLoadingOption)
				Me.myLoadingOption = value
			End Set
		End Property

		''' <summary>
		''' 機器内在情報
		''' </summary>
		Public Property ControllerInfList() As CControllerInfList
			Get
				Return Me.myControllerInfList
			End Get
			Set(ByVal value As CControllerInfList)
				Me.myControllerInfList = value
			End Set
		End Property

		''' <summary>
		''' オプション構成一覧
		''' </summary>
		Public Property SupportFunction() As CSupportFunction
			Get
				Return Me.mySupportFunction
			End Get
			Set(ByVal value As CSupportFunction)
				Me.mySupportFunction = value
			End Set
		End Property

        ''' <summary>
        ''' 対応センサー情報
        ''' </summary>
        ''' <value>CSensor</value>
        Public Property Sensor() As CSensor
            Get
                ' This getter returns Nothing on any object whose sensor was never assigned,
                ' because the constructor leaves it unset; callers need a Nothing check here that
                ' the other sections, filled at construction, do not.
                Return Me.mySensor
            End Get
            Set(ByVal value As CSensor)
                Me.mySensor = value
            End Set
        End Property

        ''' <summary>
        ''' 対応拡張機能依存情報
        ''' </summary>
        ''' <value>CExtensionFunction</value>
        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return Me.myExtensionFunction
            End Get
            Set(ByVal value As CExtensionFunction)
                Me.myExtensionFunction = value
            End Set
        End Property

        ''' <summary>
        ''' 対応システム接続依存情報
        ''' </summary>
        ''' <value>CSystemConnection</value>
        Public Property SystemConnection() As CSystemConnection
            Get
                Return Me.mySystemConnection
            End Get
            Set(ByVal value As CSystemConnection)
                Me.mySystemConnection = value
            End Set
        End Property


		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
			' No assignment to mySensor is made here, so a new instance keeps Sensor = Nothing
			' until a caller sets it; Equals and Copy both allow for that.
			Me.myDeviceGeneralInfo = New CDeviceGeneralInfo()
			Me.myLoadingOption = New CLoadingOption()
			Me.myControllerInfList = New CControllerInfList()
			Me.mySupportFunction = New CSupportFunction()
			Me.myExtensionFunction = New CExtensionFunction()
            Me.mySystemConnection = New CSystemConnection()
		End Sub

		''' <summary>
		''' objInfo must not be Nothing, since the With block reads its members directly. Sections
		''' are compared in declaration order, and the first mismatch returns False without checking
		''' the rest.
		''' </summary>
		Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
			With objInfo
				If Not Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then
					Return False
				End If

				If Not Me.LoadingOption.Equals(.LoadingOption) Then
					Return False
				End If

				If Not Me.ControllerInfList.Equals(.ControllerInfList) Then
					Return False
				End If

				If Not Me.SupportFunction.Equals(.SupportFunction) Then
					Return False
				End If
				' Cases: both sensors Nothing falls through as equal; exactly one Nothing returns
				' False; both present defers to CSensor.Equals.
				If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
					' IsNot compares references; with at least one side Nothing, it is False only
					' when both are Nothing.
					If Me.Sensor IsNot .Sensor Then Return False
				ElseIf Not Me.Sensor.Equals(.Sensor) Then
					Return False
				End If

				If Not Me.ExtensionFunction.Equals(.ExtensionFunction) Then
					Return False
				End If

				If Not Me.SystemConnection.Equals(.SystemConnection) Then
					Return False
				End If
				Return True
			End With
		End Function

		''' <summary>
		''' Clone this object
		''' </summary>
		Public Function Copy() As CDeviceDetailInfo
			' Assigning the function name sets the return value. The new instance starts with
			' Sensor = Nothing, so a source without a sensor yields a copy without one, and Equals
			' then sees both as Nothing.
			Copy = New CDeviceDetailInfo()
			With Copy
				.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
				.LoadingOption = Me.LoadingOption.Copy()
				.ControllerInfList = Me.ControllerInfList.Copy()
				.SupportFunction = Me.SupportFunction.Copy()
				' The guard keeps Copy from calling into a missing sensor.
				If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
				.ExtensionFunction = Me.ExtensionFunction.Copy()
				.SystemConnection = Me.SystemConnection.Copy()
			End With
		End Function

	End Class
End Namespace
