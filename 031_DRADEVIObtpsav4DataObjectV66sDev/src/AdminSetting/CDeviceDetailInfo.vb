' Groups a device's detailed admin settings into seven child objects and gives the group a deep
' Copy and a member-by-member Equals. The constructor creates six of the children, and Copy and
' Equals then use them directly. Sensor is the only optional member, and both methods branch on
' whether it is set. Each child copies and compares itself. Adding or removing a member means
' updating the constructor, Copy and Equals together.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.DetailInfo

Namespace AdminSetting
    ''' <summary>
    ''' V4.1.5110対応
    ''' </summary>
    Public Class CDeviceDetailInfo


#Region "Definition"


        ''' <summary>
        ''' Each field backs the property of the same name, and the constructor fills all of them
        ''' except mySensor.
        ''' </summary>
        Private myDeviceGeneralInfo As CDeviceGeneralInfo
        Private myLoadingOption As CLoadingOption
        Private myControllerInfList As CControllerInfList
        Private mySupportFunction As CSupportFunction
        ''' <summary>
        ''' Stays Nothing after the constructor, and after Copy when the source has none, so code
        ''' reading Sensor must allow for Nothing.
        ''' </summary>
        Private mySensor As CSensor
        Private myExtensionFunction As CExtensionFunction
        Private mySystemConnection As CSystemConnection


#End Region


#Region "Public Property"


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


#End Region


#Region "Constructor"


        ''' <summary>
        ''' Creates the members that Copy and Equals use, so a new object can be copied or compared
        ''' without setting them first. Sensor stays unset until assigned.
        ''' </summary>
        Public Sub New()
            myDeviceGeneralInfo = New CDeviceGeneralInfo()
            myLoadingOption = New CLoadingOption
            myControllerInfList = New CControllerInfList
            mySupportFunction = New CSupportFunction
            myExtensionFunction = New CExtensionFunction
            mySystemConnection = New CSystemConnection
        End Sub


#End Region


#Region "Public Function"


        Public Function Copy() As CDeviceDetailInfo

            ' The new object starts with fresh children, which the lines below replace with copies
            ' of this object's children.
            Dim objNew As New CDeviceDetailInfo
            Dim objSrc As CDeviceDetailInfo


            objSrc = Me
            With objNew
                .DeviceGeneralInfo = objSrc.DeviceGeneralInfo.Copy()
                .LoadingOption = objSrc.LoadingOption.Copy()
                .ControllerInfList = objSrc.ControllerInfList.Copy
                .SupportFunction = objSrc.SupportFunction.Copy
                ' Copied only when set. Otherwise the copy keeps Sensor as Nothing, which matches
                ' the source.
                If objSrc.Sensor IsNot Nothing Then .Sensor = objSrc.Sensor.Copy
                .ExtensionFunction = objSrc.ExtensionFunction.Copy
                .SystemConnection = objSrc.SystemConnection.Copy
            End With

            Return objNew
        End Function


        ''' <summary>
        ''' Checks members in declaration order and returns False at the first mismatch, so members
        ''' after a differing one are never compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean

            Dim objDest As CDeviceDetailInfo


            objDest = objInfo

            With Me
                If .DeviceGeneralInfo.Equals(objDest.DeviceGeneralInfo) = False Then Return False
                If .LoadingOption.Equals(objDest.LoadingOption) = False Then Return False
                If .ControllerInfList.Equals(objDest.ControllerInfList) = False Then Return False
                If .SupportFunction.Equals(objDest.SupportFunction) = False Then Return False
                ' When either Sensor is Nothing, the two match only if both are. Nothing against a
                ' set Sensor makes IsNot True and returns False, while Nothing against Nothing
                ' falls through. Sensor.Equals is called only when both are set.
                If .Sensor Is Nothing OrElse objDest.Sensor Is Nothing Then
                    If .Sensor IsNot objDest.Sensor Then Return False
                ElseIf .Sensor.Equals(objDest.Sensor) = False Then
                    Return False
                End If
                If .ExtensionFunction.Equals(objDest.ExtensionFunction) = False Then Return False
                If .SystemConnection.Equals(objDest.SystemConnection) = False Then Return False
            End With

            Return True

        End Function


#End Region


    End Class
End Namespace
