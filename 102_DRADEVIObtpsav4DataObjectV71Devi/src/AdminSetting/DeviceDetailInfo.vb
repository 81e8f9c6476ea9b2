' Container classes group a device's detailed settings and its fax settings, and each gives a deep
' Copy and a member-by-member Equals overload. CDeviceDetailInfo brings together seven parts, such
' as general info, loading options, a controller list and a sensor. CDeviceFaxSetting holds one
' display setting and four line settings. The constructors create every part except the sensor,
' which stays Nothing until it is assigned, so Copy and Equals treat the sensor as optional and
' call the other parts directly. Equals checks the parts in a fixed order and returns False at the
' first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent


Namespace AdminSetting

    ''' <summary>
    ''' Holds one instance of each device detail part. Each part has a plain get/set property with
    ''' no validation, so any part, the sensor included, can be set to Nothing.
    ''' </summary>
    Public Class CDeviceDetailInfo

        Private myDeviceGeneralInfo As CDeviceGeneralInfo
        Private myLoadingOption As CLoadingOption
        Private myControllerInfList As CControllerInfList
        Private mySupportFunction As CSupportFunction
        ''' <summary>
        ''' The only part the constructor leaves as Nothing; Copy and Equals check it before use.
        ''' </summary>
        Private mySensor As CSensor
        Private myExtensionFunction As CExtensionFunction
        Private mySystemConnection As CSystemConnection

#Region "Property"

        Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
            Get
                Return Me.myDeviceGeneralInfo
            End Get
            Set(ByVal value As CDeviceGeneralInfo)
                Me.myDeviceGeneralInfo = value
            End Set
        End Property

        Public Property LoadingOption() As CLoadingOption
            Get
                Return Me.myLoadingOption
            End Get
            Set(ByVal value As CLoadingOption)
                Me.myLoadingOption = value
            End Set
        End Property

        Public Property ControllerInfList() As CControllerInfList
            Get
                Return Me.myControllerInfList
            End Get
            Set(ByVal value As CControllerInfList)
                Me.myControllerInfList = value
            End Set
        End Property

        Public Property SupportFunction() As CSupportFunction
            Get
                Return Me.mySupportFunction
            End Get
            Set(ByVal value As CSupportFunction)
                Me.mySupportFunction = value
            End Set
        End Property

        Public Property Sensor() As CSensor
            Get
                Return Me.mySensor
            End Get
            Set(ByVal value As CSensor)
                Me.mySensor = value
            End Set
        End Property

        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return Me.myExtensionFunction
            End Get
            Set(ByVal value As CExtensionFunction)
                Me.myExtensionFunction = value
            End Set
        End Property

        Public Property SystemConnection() As CSystemConnection
            Get
                Return Me.mySystemConnection
            End Get
            Set(ByVal value As CSystemConnection)
                Me.mySystemConnection = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Creates six of the seven parts and leaves Sensor unset, so a new object matches another
        ''' on Sensor only when the other's Sensor is also Nothing.
        ''' </summary>
        Public Sub New()
            Me.myDeviceGeneralInfo = New CDeviceGeneralInfo()
            Me.myLoadingOption = New CLoadingOption()
            Me.myControllerInfList = New CControllerInfList()
            Me.mySupportFunction = New CSupportFunction()
            Me.myExtensionFunction = New CExtensionFunction()
            Me.mySystemConnection = New CSystemConnection()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Copies part by part through each part's own Copy; the six parts other than Sensor are
        ''' used without a Nothing check, so they must be set.
        ''' </summary>
        Public Function Copy() As CDeviceDetailInfo

            Dim objNewData As New CDeviceDetailInfo()

            objNewData.DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
            objNewData.LoadingOption = Me.LoadingOption.Copy()
            objNewData.ControllerInfList = Me.ControllerInfList.Copy()
            objNewData.SupportFunction = Me.SupportFunction.Copy()
            ' Skipping the copy leaves objNewData.Sensor as Nothing, the state the constructor
            ' gives it, so a missing sensor stays missing in the copy.
            If Me.Sensor IsNot Nothing Then objNewData.Sensor = Me.Sensor.Copy()
            objNewData.ExtensionFunction = Me.ExtensionFunction.Copy()
            objNewData.SystemConnection = Me.SystemConnection.Copy()

            Return objNewData
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since its parts are read without a check. Parts are
        ''' compared in declaration order, and the first mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            Dim TypeWork As CDeviceDetailInfo

            TypeWork = objInfo

            If Not Me.DeviceGeneralInfo.Equals(TypeWork.DeviceGeneralInfo) Then
                Return False
            End If

            If Not Me.LoadingOption.Equals(TypeWork.LoadingOption) Then
                Return False
            End If

            If Not Me.ControllerInfList.Equals(TypeWork.ControllerInfList) Then
                Return False
            End If

            If Not Me.SupportFunction.Equals(TypeWork.SupportFunction) Then
                Return False
            End If
            ' Handles the optional sensor: if either side is Nothing, the two match only when both
            ' are, because IsNot compares references. Example: if this Sensor is Nothing and the
            ' other is set, OrElse gives True and IsNot gives True, so False is returned. If both
            ' are Nothing, IsNot gives False and the check falls through. Only when both are set
            ' is the sensor's own Equals called.
            If Me.Sensor Is Nothing OrElse TypeWork.Sensor Is Nothing Then
                If Me.Sensor IsNot TypeWork.Sensor Then Return False
            ElseIf Not Me.Sensor.Equals(TypeWork.Sensor) Then
                Return False
            End If

            If Not Me.ExtensionFunction.Equals(TypeWork.ExtensionFunction) Then
                Return False
            End If

            If Not Me.SystemConnection.Equals(TypeWork.SystemConnection) Then
                Return False
            End If

            TypeWork = Nothing
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Groups the fax display setting with four line settings, one field per line rather than a
    ''' collection, so code that handles lines must name each of Line1 to Line4.
    ''' </summary>
    Public Class CDeviceFaxSetting

#Region "Members"
        Private myDisplaySetting As CFaxDisplaySetting
        ''' <summary>
        ''' The constructor gives each line its own CFaxLineSetting instance, so setting one line's
        ''' values does not change another's.
        ''' </summary>
        Private myLine1 As CFaxLineSetting
        Private myLine2 As CFaxLineSetting
        Private myLine3 As CFaxLineSetting
        Private myLine4 As CFaxLineSetting
#End Region

#Region "Property"
        Public Property DisplaySetting() As CFaxDisplaySetting
            Get
                Return Me.myDisplaySetting
            End Get
            Set(ByVal value As CFaxDisplaySetting)
                Me.myDisplaySetting = value
            End Set
        End Property
        Public Property Line1() As CFaxLineSetting
            Get
                Return Me.myLine1
            End Get
            Set(ByVal value As CFaxLineSetting)
                Me.myLine1 = value
            End Set
        End Property
        Public Property Line2() As CFaxLineSetting
            Get
                Return Me.myLine2
            End Get
            Set(ByVal value As CFaxLineSetting)
                Me.myLine2 = value
            End Set
        End Property
        Public Property Line3() As CFaxLineSetting
            Get
                Return Me.myLine3
            End Get
            Set(ByVal value As CFaxLineSetting)
                Me.myLine3 = value
            End Set
        End Property
        Public Property Line4() As CFaxLineSetting
            Get
                Return Me.myLine4
            End Get
            Set(ByVal value As CFaxLineSetting)
                Me.myLine4 = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            Me.myDisplaySetting = New CFaxDisplaySetting()
            Me.myLine1 = New CFaxLineSetting()
            Me.myLine2 = New CFaxLineSetting()
            Me.myLine3 = New CFaxLineSetting()
            Me.myLine4 = New CFaxLineSetting()
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' Copies the display setting and each line through their own Copy methods, keeping Line1
        ''' to Line4 in their positions.
        ''' </summary>
        Public Function Copy() As CDeviceFaxSetting
            Dim objNewData As New CDeviceFaxSetting()

            objNewData.DisplaySetting = Me.DisplaySetting.Copy()
            objNewData.Line1 = Me.Line1.Copy()
            objNewData.Line2 = Me.Line2.Copy()
            objNewData.Line3 = Me.Line3.Copy()
            objNewData.Line4 = Me.Line4.Copy()

            Return objNewData
        End Function

        ''' <summary>
        ''' Compares the display setting first, then Line1 through Line4 in order, returning False
        ''' at the first difference. objInfo must not be Nothing, and every part on this object must
        ''' be set.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            Dim TypeWork As CDeviceFaxSetting

            TypeWork = objInfo

            If Not Me.DisplaySetting.Equals(TypeWork.DisplaySetting) Then
                Return False
            End If

            If Not Me.Line1.Equals(TypeWork.Line1) Then
                Return False
            End If

            If Not Me.Line2.Equals(TypeWork.Line2) Then
                Return False
            End If

            If Not Me.Line3.Equals(TypeWork.Line3) Then
                Return False
            End If

            If Not Me.Line4.Equals(TypeWork.Line4) Then
                Return False
            End If

            TypeWork = Nothing

            Return True
        End Function

#End Region

    End Class

End Namespace
