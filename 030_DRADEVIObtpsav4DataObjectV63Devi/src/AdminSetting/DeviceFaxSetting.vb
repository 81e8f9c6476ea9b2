' Holds two settings aggregates of a device data object: CDeviceDetailInfo groups seven parts of
' device details, and CDeviceFaxSetting groups a display setting with four fax line settings. Each
' part except Sensor is created by its field initializer, so a new object is complete without
' further calls. Copy builds an independent tree by calling every part's own Copy, and Equals
' compares the parts pairwise in a fixed order, returning False at the first part that differs.
' Property setters store the given reference, so an assigned part stays shared with the caller
' until Copy is used.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent

Namespace AdminSetting
    ''' <summary>
    ''' Copy and Equals walk the same seven parts in the same order.
    ''' </summary>
    Public Class CDeviceDetailInfo
#Region " Public Property "
		Private myDeviceGeneralInfo As New CDeviceGeneralInfo
		Public Property DeviceGeneralInfo As CDeviceGeneralInfo
			Get
				Return Me.myDeviceGeneralInfo
			End Get
			Set(ByVal value As CDeviceGeneralInfo)
				Me.myDeviceGeneralInfo = value
			End Set
		End Property

		Private myLoadingOption As New CLoadingOption
		Public Property LoadingOption As CLoadingOption
			Get
				Return Me.myLoadingOption
			End Get
			Set(ByVal value As CLoadingOption)
				Me.myLoadingOption = value
			End Set
		End Property

		Private myControllerInfList As New CControllerInfList
		Public Property ControllerInfList As CControllerInfList
			Get
				Return Me.myControllerInfList
			End Get
			Set(ByVal value As CControllerInfList)
				Me.myControllerInfList = value
			End Set
		End Property

		Private mySupportFunction As New CSupportFunction
		Public Property SupportFunction As CSupportFunction
			Get
				Return Me.mySupportFunction
			End Get
			Set(ByVal value As CSupportFunction)
				Me.mySupportFunction = value
			End Set
		End Property

		''' <summary>
		''' Unlike the other parts, Sensor starts as Nothing. Copy and Equals handle a Nothing Sensor.
		''' </summary>
		Private mySensor As CSensor
		Public Property Sensor As CSensor
			Get
				Return Me.mySensor
			End Get
			Set(ByVal value As CSensor)
				Me.mySensor = value
			End Set
		End Property

		Private myExtensionFunction As New CExtensionFunction
		Public Property ExtensionFunction As CExtensionFunction
			Get
				Return Me.myExtensionFunction
			End Get
			Set(ByVal value As CExtensionFunction)
				Me.myExtensionFunction = value
			End Set
		End Property

		Private mySystemConnection As New CSystemConnection
		Public Property SystemConnection As CSystemConnection
			Get
				Return Me.mySystemConnection
			End Get
			Set(ByVal value As CSystemConnection)
				Me.mySystemConnection = value
			End Set
		End Property
#End Region

#Region " Public Function "
		''' <summary>
		''' Each part is rebuilt through its own Copy, so a part set to Nothing makes this throw.
		''' A Nothing Sensor stays Nothing.
		''' </summary>
		Public Function Copy() As CDeviceDetailInfo
			' The new instance already holds default parts from its field initializers, and each
			' one is then overwritten with a copy. Its Sensor field starts as Nothing, so skipping
			' the assignment is enough to keep a Nothing Sensor.
			Dim objDestDeviceGeneralInfo As New CDeviceDetailInfo
			With objDestDeviceGeneralInfo
				.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
				.LoadingOption = Me.LoadingOption.Copy()
				.ControllerInfList = Me.ControllerInfList.Copy()
				.SupportFunction = Me.SupportFunction.Copy()
				If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
				.ExtensionFunction = Me.ExtensionFunction.Copy()
				.SystemConnection = Me.SystemConnection.Copy()
			End With
			Return objDestDeviceGeneralInfo
		End Function

		''' <summary>
		''' The argument must not be Nothing, because its parts are read inside the With block
		''' without a check; parts are compared by their own Equals, so what counts as equal is
		''' decided by each part type.
		''' </summary>
		Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
			With objInfo
				If (Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False) Then
					Return False
				End If
				If (Me.LoadingOption.Equals(.LoadingOption) = False) Then
					Return False
				End If
				If (Me.ControllerInfList.Equals(.ControllerInfList) = False) Then
					Return False
				End If
				If (Me.SupportFunction.Equals(.SupportFunction) = False) Then
					Return False
				End If
				' If either Sensor is Nothing, the pair is equal only when both are: Nothing
				' against a present Sensor returns False through the reference test, while two
				' Nothing values fall through to the next part.
				If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
					If Me.Sensor IsNot .Sensor Then Return False
				ElseIf (Me.Sensor.Equals(.Sensor) = False) Then
					Return False
				End If
				If (Me.ExtensionFunction.Equals(.ExtensionFunction) = False) Then
					Return False
				End If
				If (Me.SystemConnection.Equals(.SystemConnection) = False) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region
	End Class
    ''' <summary>
    ''' Unlike CDeviceDetailInfo, every part here is created up front, so Copy and Equals call each
    ''' part without a Nothing check.
    ''' </summary>
    Public Class CDeviceFaxSetting
        Private myDisplaySetting As New CFaxDisplaySetting
        Public Property DisplaySetting() As CFaxDisplaySetting
            Get
                Return Me.myDisplaySetting
            End Get
            Set(ByVal Value As CFaxDisplaySetting)
                Me.myDisplaySetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Line1 through Line4 are separate CFaxLineSetting instances, so changing one line does
        ''' not affect another unless the same object is assigned through two setters.
        ''' </summary>
        Private myLine1 As New CFaxLineSetting
        Public Property Line1() As CFaxLineSetting
            Get
                Return Me.myLine1
            End Get
            Set(ByVal Value As CFaxLineSetting)
                Me.myLine1 = Value
            End Set
        End Property
        Private myLine2 As New CFaxLineSetting
        Public Property Line2() As CFaxLineSetting
            Get
                Return Me.myLine2
            End Get
            Set(ByVal Value As CFaxLineSetting)
                Me.myLine2 = Value
            End Set
        End Property
        Private myLine3 As New CFaxLineSetting
        Public Property Line3() As CFaxLineSetting
            Get
                Return Me.myLine3
            End Get
            Set(ByVal Value As CFaxLineSetting)
                Me.myLine3 = Value
            End Set
        End Property
        Private myLine4 As New CFaxLineSetting
        Public Property Line4() As CFaxLineSetting
            Get
                Return Me.myLine4
            End Get
            Set(ByVal Value As CFaxLineSetting)
                Me.myLine4 = Value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each of the five parts is copied through its own Copy, so the result shares no part
        ''' objects with this instance as long as those Copy methods return new objects.
        ''' </summary>
        Public Function Copy() As CDeviceFaxSetting
            Dim objInfo As CDeviceFaxSetting = New CDeviceFaxSetting()
            With objInfo
                .DisplaySetting = Me.DisplaySetting.Copy
                .Line1 = Me.Line1.Copy
                .Line2 = Me.Line2.Copy
                .Line3 = Me.Line3.Copy
                .Line4 = Me.Line4.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Lines are matched by position: if this object's Line1 settings equal the other's Line2
        ''' and the reverse, the test still fails at Line1. The argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            With objInfo
                If Me.DisplaySetting.Equals(.DisplaySetting) = False Then
                    Return False
                End If
                If Me.Line1.Equals(.Line1) = False Then
                    Return False
                End If
                If Me.Line2.Equals(.Line2) = False Then
                    Return False
                End If
                If Me.Line3.Equals(.Line3) = False Then
                    Return False
                End If
                If Me.Line4.Equals(.Line4) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
