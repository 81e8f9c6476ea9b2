' Groups the device's general information and its six numbered detail sections into one object
' that can be duplicated and compared as a unit. The constructor fills every section with a new
' instance, so Copy and Equals can call into each section without checking for Nothing. Sensor is
' the one section both methods allow to be Nothing. Copy builds a new container and replaces each
' section with that section's own Copy. Equals walks the sections in declaration order and stops
' at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.DetailInfo

Namespace AdminSetting
#Region "CDeviceDetailInfo Class"
    ''' <summary>
    ''' Device detail information that is used in systemconfiguration & about device
    ''' </summary>
    Public Class CDeviceDetailInfo
        ''' <summary>
        ''' Device general information
        ''' </summary>
        Private myDeviceGeneralInfo As CDeviceGeneralInfo

        ''' <summary>
        ''' 1. Loading information
        ''' </summary>
        Private myLoadingOption As CLoadingOption

        ''' <summary>
        ''' 2. Controller information
        ''' </summary>
        Private myControllerInfList As CControllerInfList

        ''' <summary>
        ''' 3. Support Function
        ''' </summary>
        Private mySupportFunction As CSupportFunction

        ''' <summary>
        ''' 4. Sensor information
        ''' </summary>
        Private mySensor As CSensor

        ''' <summary>
        ''' 5. Expansion and function
        ''' </summary>
        Private myExtensionFunction As CExtensionFunction

        ''' <summary>
        ''' 6. System connection
        ''' </summary>
        Private mySystemConnection As CSystemConnection

        ''' <summary>
        ''' Device general information
        ''' </summary>
        Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal value As CDeviceGeneralInfo)
                myDeviceGeneralInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 1. Loading information
        ''' </summary>
        Public Property LoadingOption() As CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal value As CLoadingOption)
                myLoadingOption = value
            End Set
        End Property

        ''' <summary>
        ''' 2. Controller information
        ''' </summary>
        Public Property ControllerInfList() As CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal value As CControllerInfList)
                myControllerInfList = value
            End Set
        End Property

        ''' <summary>
        ''' 3. Support Function
        ''' </summary>
        Public Property SupportFunction() As CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal value As CSupportFunction)
                mySupportFunction = value
            End Set
        End Property

        ''' <summary>
        ''' 4. Sensor information
        ''' </summary>
        Public Property Sensor() As CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal value As CSensor)
                mySensor = value
            End Set
        End Property

        ''' <summary>
        ''' 5. Expansion and function
        ''' </summary>
        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal value As CExtensionFunction)
                myExtensionFunction = value
            End Set
        End Property

        ''' <summary>
        ''' 6. System connection
        ''' </summary>
        Public Property SystemConnection() As CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal value As CSystemConnection)
                mySystemConnection = value
            End Set
        End Property

        ''' <summary>
        ''' Constractor
        ''' </summary>
        Public Sub New()
            ' Every section starts non-Nothing because Copy and Equals dereference every section
            ' except Sensor directly; a section set to Nothing through its property makes them
            ' throw NullReferenceException.
            myDeviceGeneralInfo = New CDeviceGeneralInfo
            myLoadingOption = New CLoadingOption
            myControllerInfList = New CControllerInfList
            mySupportFunction = New CSupportFunction
            mySensor = New CSensor
            myExtensionFunction = New CExtensionFunction
            mySystemConnection = New CSystemConnection
        End Sub

        ''' <summary>
        ''' Make deep copy of the object.
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDeviceDetailInfo
            ' The New call already creates fresh sections, and each assignment below replaces one
            ' of them with a copy of this object's section, so the constructed ones are discarded.
            Dim objInfo As New CDeviceDetailInfo
            With objInfo
                ' How deep each section is copied depends on that section's own Copy; this method
                ' only calls it and stores the result in the new container.
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
                .LoadingOption = Me.LoadingOption.Copy
                .ControllerInfList = Me.ControllerInfList.Copy
                .SupportFunction = Me.SupportFunction.Copy
                ' When this Sensor is Nothing the assignment is skipped, so the result keeps the
                ' new CSensor made by its constructor rather than Nothing.
                If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy
                .ExtensionFunction = Me.ExtensionFunction.Copy
                .SystemConnection = Me.SystemConnection.Copy
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Compare the specified object with the another CDeviceDetailInfo object
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' objInfo is dereferenced with no Nothing check, so passing Nothing raises
            ' NullReferenceException. Because this is an Overloads with a typed parameter, a call
            ' whose argument is typed As Object binds to Object.Equals instead.
            With objInfo
                ' Sections are compared in declaration order using each section's own Equals, and
                ' the first mismatch returns False, so the later sections are never evaluated.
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
                ' Sensor is the only section that may be Nothing here: two Nothing values count as
                ' equal, Nothing against a value is unequal, and only two non-Nothing sensors
                ' reach CSensor.Equals.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
                    ' At least one side is Nothing at this point, so the reference test is True
                    ' only when exactly one side is Nothing; for example, Nothing against Nothing
                    ' falls through to the next section.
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
            End With
            ' Reached only when all seven compared members match.
            Return True
        End Function
    End Class
#End Region
End Namespace
