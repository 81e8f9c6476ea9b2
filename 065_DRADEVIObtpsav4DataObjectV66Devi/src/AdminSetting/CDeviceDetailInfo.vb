' Groups a device's detailed settings into one object with seven children, from general info to
' system connection, and the constructor creates each one empty. Copy builds a new instance and
' replaces each child with that child's own copy. Equals compares the children in declaration
' order and returns False at the first mismatch. Sensor is the only child that either method
' checks for Nothing; the others are assumed present.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.DetailInfo
Imports System.Xml.Serialization

Namespace AdminSetting
    Public Class CDeviceDetailInfo
        'Variables
        Private myDeviceGeneralInfo As CDeviceGeneralInfo
        Private myLoadingOption As CLoadingOption
        Private myControllerInfList As CControllerInfList
        Private mySupportFunction As CSupportFunction
        Private mySensor As CSensor
        Private myExtensionFunction As CExtensionFunction
        Private mySystemConnection As CSystemConnection

        'Properties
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
                mySupportFunction = value
            End Set
        End Property

        Public Property Sensor() As CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal value As CSensor)
                mySensor = value
            End Set
        End Property

        Public Property ExtensionFunction() As CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal value As CExtensionFunction)
                myExtensionFunction = value
            End Set
        End Property

        Public Property SystemConnection() As CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal value As CSystemConnection)
                mySystemConnection = value
            End Set
        End Property
        ' Constructor
        Public Sub New()
            ' Every child is created up front so that Copy and Equals can call into it directly.
            myDeviceGeneralInfo = New CDeviceGeneralInfo
            myLoadingOption = New CLoadingOption
            myControllerInfList = New CControllerInfList
            mySupportFunction = New CSupportFunction
            mySensor = New CSensor
            myExtensionFunction = New CExtensionFunction
            mySystemConnection = New CSystemConnection
        End Sub

        ' Copy
        Public Function Copy() As CDeviceDetailInfo
            Dim retVal As New CDeviceDetailInfo
            With retVal
                ' Each child is replaced with the result of its own Copy rather than assigned by
                ' reference.
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
                .LoadingOption = Me.LoadingOption.Copy()
                .ControllerInfList = Me.ControllerInfList.Copy()
                .SupportFunction = Me.SupportFunction.Copy()
                ' When Sensor is Nothing, the copy keeps the empty CSensor that its own
                ' constructor created, not Nothing.
                If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
                .ExtensionFunction = Me.ExtensionFunction.Copy()
                .SystemConnection = Me.SystemConnection.Copy()
            End With
            Return retVal
        End Function

        ' Equals
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            ' objInfo must not be Nothing, because the first comparison reads from it.
            With objInfo
                ' Checks stop at the first difference, so once one child differs the later
                ' children are not compared.
                If Not Me.DeviceGeneralInfo.Equals(objInfo.DeviceGeneralInfo) Then Return False
                If Not Me.LoadingOption.Equals(objInfo.LoadingOption) Then Return False
                If Not Me.ControllerInfList.Equals(objInfo.ControllerInfList) Then Return False
                If Not Me.SupportFunction.Equals(objInfo.SupportFunction) Then Return False
                ' If either Sensor is Nothing, they match only when both are, since IsNot compares
                ' references: Nothing against Nothing passes, while Nothing against a CSensor
                ' returns False.
                If Me.Sensor Is Nothing OrElse objInfo.Sensor Is Nothing Then
                    If Me.Sensor IsNot objInfo.Sensor Then Return False
                ElseIf Not Me.Sensor.Equals(objInfo.Sensor) Then
                    Return False
                End If
                If Not Me.ExtensionFunction.Equals(objInfo.ExtensionFunction) Then Return False
                If Not Me.SystemConnection.Equals(objInfo.SystemConnection) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
