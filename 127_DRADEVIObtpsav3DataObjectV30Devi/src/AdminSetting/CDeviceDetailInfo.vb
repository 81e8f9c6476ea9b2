' Bundles four component objects from the DetailInfo namespace into one XML-serializable object,
' and copies or compares them as a whole. Copy and Equals both delegate to the Copy and Equals
' methods of the components in a fixed order. How deep a copy goes and how differences are judged
' therefore depend on those component classes.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.DetailInfo

Namespace AdminSetting

    ''' <Summary>
    ''' CDeviceDetailInfo: the class store whole device detail info
    ''' </Summary> 
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting")> _
    Public Class CDeviceDetailInfo

#Region "Declare"
        ''' <summary>
        ''' Each component is created here, so a new object has all four ready for Copy and Equals.
        ''' If any property is set to Nothing, both methods throw when they reach it.
        ''' </summary>
        Private myDeviceGeneralInfo As New CDeviceGeneralInfo
        Private myLoadingOption As New CLoadingOption
        Private myControllerInfList As New CControllerInfList
        Private mySupportFunction As New CSupportFunction
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Copy method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Copy() As CDeviceDetailInfo
            Dim obj As New CDeviceDetailInfo
            With obj
                ' Each property is filled with the component's own Copy result rather than the
                ' original reference.
                .DeviceGeneralInfo = DeviceGeneralInfo.Copy()
                .LoadingOption = LoadingOption.Copy()
                .ControllerInfList = ControllerInfList.Copy()
                .SupportFunction = SupportFunction.Copy()
            End With
            Return obj
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Equals method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' The checks run in declaration order and stop at the first component that reports a
            ' difference. objInfo must not be Nothing, because With dereferences it.
            With objInfo
                If DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False Then Return False
                If LoadingOption.Equals(.LoadingOption) = False Then Return False
                If ControllerInfList.Equals(.ControllerInfList) = False Then Return False
                If SupportFunction.Equals(.SupportFunction) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property"
        Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal value As CDeviceGeneralInfo)
                myDeviceGeneralInfo = value
            End Set
        End Property

        Public Property LoadingOption() As CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal value As CLoadingOption)
                myLoadingOption = value
            End Set
        End Property

        Public Property ControllerInfList() As CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal value As CControllerInfList)
                myControllerInfList = value
            End Set
        End Property

        Public Property SupportFunction() As CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal value As CSupportFunction)
                ' Like the other setters, this stores the given object as it is, without copying
                ' it.
                mySupportFunction = value
            End Set
        End Property
#End Region
    End Class

End Namespace
