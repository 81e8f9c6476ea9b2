' Defines two aggregate settings objects built from detail types in the DetailInfo namespace and
' fax types in the Permanent namespace. CDeviceDetailInfo bundles seven detail parts, and
' CDeviceFaxSetting bundles a display setting and two line settings. In both classes the
' constructor creates the parts, Copy rebuilds a new object from each part's own Copy, and Equals
' walks the parts in a fixed order and returns False at the first part whose own Equals fails.
' Sensor is the only part the constructor leaves unset, so it is the only one handled as possibly
' Nothing.
Namespace AdminSetting

    ''' <summary>
    ''' Device Admin Detail Info 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceDetailInfo

#Region "Private Var"
        ''' <summary>
        ''' The setters store whatever reference is passed, so a part assigned from elsewhere stays
        ''' shared with its source until Copy is used to detach it.
        ''' </summary>
        Private myDeviceGeneralInfo As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
        Private myLoadingOption As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CLoadingOption
        Private myControllerInfList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CControllerInfList
        Private mySupportFunction As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSupportFunction
        ''' <summary>
        ''' mySensor is the one field the constructor leaves as Nothing, which is why Copy and
        ''' Equals test it before use.
        ''' </summary>
        Private mySensor As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSensor
        Private myExtensionFunction As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CExtensionFunction
        Private mySystemConnection As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSystemConnection
#End Region

#Region " Public Property "
        ''' <summary>
        ''' Devicegeneral Info
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceGeneralInfo() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo)
                myDeviceGeneralInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Loading Option
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LoadingOption() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CLoadingOption)
                myLoadingOption = value
            End Set
        End Property

        ''' <summary>
        ''' Controller info list
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControllerInfList() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CControllerInfList)
                myControllerInfList = value
            End Set
        End Property

        ''' <summary>
        ''' Support Function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupportFunction() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSupportFunction)
                mySupportFunction = value
            End Set
        End Property

        ''' <summary>
        ''' Support Sensor
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sensor() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSensor)
                mySensor = value
            End Set
        End Property

        ''' <summary>
        ''' Extension Function
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExtensionFunction() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CExtensionFunction)
                myExtensionFunction = value
            End Set
        End Property

        ''' <summary>
        ''' System Connection
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SystemConnection() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSystemConnection)
                mySystemConnection = value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Public Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating the parts here lets Copy and Equals call into them without checks, and a
            ' new object has Sensor = Nothing with every other part in its default state. Without
            ' any one of these lines, the matching call in Copy or Equals would be made on
            ' Nothing.
            myDeviceGeneralInfo = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo
            myLoadingOption = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CLoadingOption
            myControllerInfList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CControllerInfList
            mySupportFunction = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSupportFunction
            myExtensionFunction = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CExtensionFunction
            mySystemConnection = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.DetailInfo.CSystemConnection
        End Sub

#End Region

#Region " Public Methods "
        ''' <summary>
        ''' Copy the class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceDetailInfo
            ' The new object first gets fresh default parts from its constructor, and each
            ' assignment below replaces one of them with a copy of this object's part.
            Dim objResult As CDeviceDetailInfo = New CDeviceDetailInfo
            With objResult
                .DeviceGeneralInfo = DeviceGeneralInfo.Copy
                .LoadingOption = LoadingOption.Copy
                .ControllerInfList = ControllerInfList.Copy
                .SupportFunction = SupportFunction.Copy
                ' When Sensor is Nothing the assignment is skipped and the copy keeps the Nothing
                ' it got from its constructor, so Nothing is carried over rather than turned into
                ' an empty sensor.
                If Sensor IsNot Nothing Then .Sensor = Sensor.Copy
                .ExtensionFunction = ExtensionFunction.Copy
                .SystemConnection = SystemConnection.Copy
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Overloaded Equals method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' Checks run in field order and stop at the first mismatch. objInfo must not be
            ' Nothing, and every part on this side other than Sensor must be set.
            With objInfo
                If Not DeviceGeneralInfo.Equals(.DeviceGeneralInfo) Then Return False
                If Not LoadingOption.Equals(.LoadingOption) Then Return False
                If Not ControllerInfList.Equals(.ControllerInfList) Then Return False
                If Not SupportFunction.Equals(.SupportFunction) Then Return False
                ' If either side's Sensor is Nothing, the two match only when both are Nothing,
                ' compared by reference. Nothing against Nothing passes on to the next check,
                ' while Nothing against a set sensor returns False. The sensor's own Equals is
                ' called only when both sides are set.
                If Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    If Sensor IsNot .Sensor Then Return False
                ElseIf Not Sensor.Equals(.Sensor) Then
                    Return False
                End If
                If Not ExtensionFunction.Equals(.ExtensionFunction) Then Return False
                If Not SystemConnection.Equals(.SystemConnection) Then Return False
            End With
            ' Reached only when all seven parts, including the Sensor case, have compared equal.
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Device Fax Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceFaxSetting
#Region "Private Var"
        ''' <summary>
        ''' Holds the display setting plus two line settings of the same type, one for each line.
        ''' </summary>
        Private myDisplaySetting As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxDisplaySetting
        Private myLine1 As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxLineSetting
        Private myLine2 As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxLineSetting
#End Region

#Region "Public Property"
        ''' <summary>
        ''' Display Setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DisplaySetting() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxDisplaySetting)
                myDisplaySetting = value
            End Set
        End Property

        ''' <summary>
        ''' No 1Line
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Line1() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxLineSetting)
                myLine1 = value
            End Set
        End Property

        ''' <summary>
        ''' No 2 Line
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Line2() As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxLineSetting)
                myLine2 = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Public Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Line1 and Line2 each get their own CFaxLineSetting instance, so after construction a
            ' change to one line does not alter the other through a shared reference.
            myDisplaySetting = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxDisplaySetting
            myLine1 = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxLineSetting
            myLine2 = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CFaxLineSetting
        End Sub
#End Region

#Region "Public Function"
        ''' <summary>
        ''' Copy the class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceFaxSetting
            ' Each of the three default parts from the constructor is replaced by the part's own
            ' Copy from this object.
            Dim objResult As CDeviceFaxSetting = New CDeviceFaxSetting
            With objResult
                .DisplaySetting = DisplaySetting.Copy
                .Line1 = Line1.Copy
                .Line2 = Line2.Copy
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Overload Equals method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            With objInfo
                If Not DisplaySetting.Equals(.DisplaySetting) Then Return False
                If Not Line1.Equals(.Line1) Then Return False
                If Not Line2.Equals(.Line2) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
