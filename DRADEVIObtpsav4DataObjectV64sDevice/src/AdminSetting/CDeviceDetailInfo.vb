' Declares two aggregates of settings objects. One collects a device's detail parts; the other
' collects a fax display setting and four line settings. Each aggregate fills its parts in the
' constructor. Copying calls every part's Copy and stores the results in a new instance. Comparing
' calls every part's Equals in a fixed order and stops with False at the first difference. Only
' the sensor is left unset by construction, so it is the one part whose absence is checked before
' copying or comparing.
Namespace AdminSetting
    ''' <summary>
    ''' 设备详细信息
    ''' </summary>
    Public Class CDeviceDetailInfo

#Region "Property"
        Private myDeviceGeneralInfo As DetailInfo.CDeviceGeneralInfo
        Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
                myDeviceGeneralInfo = Value
            End Set
        End Property

        Private myLoadingOption As DetailInfo.CLoadingOption
        Public Property LoadingOption() As DetailInfo.CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal Value As DetailInfo.CLoadingOption)
                myLoadingOption = Value
            End Set
        End Property

        Private myControllerInfList As DetailInfo.CControllerInfList
        Public Property ControllerInfList() As DetailInfo.CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal Value As DetailInfo.CControllerInfList)
                myControllerInfList = Value
            End Set
        End Property

        Private mySupportFunction As DetailInfo.CSupportFunction
        Public Property SupportFunction() As DetailInfo.CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal Value As DetailInfo.CSupportFunction)
                mySupportFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' Sensor may be Nothing; Copy and Equals handle that.
        ''' </summary>
        Private mySensor As DetailInfo.CSensor
        Public Property Sensor() As DetailInfo.CSensor
            Get
                Return mySensor
            End Get
            Set(ByVal Value As DetailInfo.CSensor)
                mySensor = Value
            End Set
        End Property

        Private myExtensionFunction As DetailInfo.CExtensionFunction
        Public Property ExtensionFunction() As DetailInfo.CExtensionFunction
            Get
                Return myExtensionFunction
            End Get
            Set(ByVal Value As DetailInfo.CExtensionFunction)
                myExtensionFunction = Value
            End Set
        End Property

        Private mySystemConnection As DetailInfo.CSystemConnection
        Public Property SystemConnection() As DetailInfo.CSystemConnection
            Get
                Return mySystemConnection
            End Get
            Set(ByVal Value As DetailInfo.CSystemConnection)
                mySystemConnection = Value
            End Set
        End Property
#End Region

#Region "Function"

        ''' <summary>
        ''' The sensor is deliberately absent from this list of creations, so a new detail object
        ''' holds Nothing in Sensor until a caller sets it. Every other part is assumed present by
        ''' Copy and Equals, which call into them without checking.
        ''' </summary>
        Public Sub New()
            myDeviceGeneralInfo = New DetailInfo.CDeviceGeneralInfo
            myLoadingOption = New DetailInfo.CLoadingOption
            myControllerInfList = New DetailInfo.CControllerInfList
            mySupportFunction = New DetailInfo.CSupportFunction
            myExtensionFunction = New DetailInfo.CExtensionFunction
            mySystemConnection = New DetailInfo.CSystemConnection
        End Sub

        ''' <summary>
        ''' All parts other than the sensor must be non-Nothing, because their Copy methods are
        ''' invoked directly. The new instance goes through the constructor, so its default parts
        ''' are made first and then overwritten with the copies.
        ''' </summary>
        Public Function Copy() As CDeviceDetailInfo
            Dim objNew As New CDeviceDetailInfo
            With objNew
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy()
                .LoadingOption = Me.LoadingOption.Copy()
                .ControllerInfList = Me.ControllerInfList.Copy()
                .SupportFunction = Me.SupportFunction.Copy()
                ' A missing sensor is skipped rather than copied. The new instance keeps the
                ' Nothing its constructor left, so absence carries over to the copy.
                If Me.Sensor IsNot Nothing Then .Sensor = Me.Sensor.Copy()
                .ExtensionFunction = Me.ExtensionFunction.Copy()
                .SystemConnection = Me.SystemConnection.Copy()
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' The argument must not be Nothing, because its members are dereferenced without a check.
        ''' Comparison runs through the parts in declaration order and returns False on the first
        ''' unequal one, leaving the remaining parts unchecked.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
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
                ' When at least one side has no sensor, they match only if both have none.
                ' Example: Me.Sensor Nothing with the other side set makes IsNot True and the
                ' method returns False. Both Nothing lets the check continue to the next part.
                ' Sensor.Equals runs only when both sides hold a sensor.
                If Me.Sensor Is Nothing OrElse .Sensor Is Nothing Then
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
            Return True
        End Function

#End Region

    End Class
    ''' <summary>
    ''' FAXSetting
    ''' </summary>
    Public Class CDeviceFaxSetting

#Region "Property"
        ''' <summary>
        ''' None of the five fax parts is checked for Nothing by Copy or Equals below, so each must
        ''' hold an object whenever those methods run.
        ''' </summary>
        Private myDisplaySetting As Permanent.CFaxDisplaySetting
        Public Property DisplaySetting() As Permanent.CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal value As Permanent.CFaxDisplaySetting)
                myDisplaySetting = value
            End Set
        End Property

        Private myLine1 As Permanent.CFaxLineSetting
        Public Property Line1() As Permanent.CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal value As Permanent.CFaxLineSetting)
                myLine1 = value
            End Set
        End Property

        Private myLine2 As Permanent.CFaxLineSetting
        Public Property Line2() As Permanent.CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal value As Permanent.CFaxLineSetting)
                myLine2 = value
            End Set
        End Property

        Private myLine3 As Permanent.CFaxLineSetting
        Public Property Line3() As Permanent.CFaxLineSetting
            Get
                Return myLine3
            End Get
            Set(ByVal value As Permanent.CFaxLineSetting)
                myLine3 = value
            End Set
        End Property
        Private myLine4 As Permanent.CFaxLineSetting
        Public Property Line4() As Permanent.CFaxLineSetting
            Get
                Return myLine4
            End Get
            Set(ByVal value As Permanent.CFaxLineSetting)
                myLine4 = value
            End Set
        End Property

#End Region

#Region "Function"
        ''' <summary>
        ''' The constructor builds all five fax parts, so a new fax setting is ready for copying or
        ''' comparing straight away.
        ''' </summary>
        Public Sub New()
            myDisplaySetting = New Permanent.CFaxDisplaySetting()
            myLine1 = New Permanent.CFaxLineSetting()
            myLine2 = New Permanent.CFaxLineSetting()
            myLine3 = New Permanent.CFaxLineSetting()
            myLine4 = New Permanent.CFaxLineSetting()
        End Sub

        Public Function Copy() As CDeviceFaxSetting
            Dim objNew As New CDeviceFaxSetting
            With objNew
                .DisplaySetting = Me.DisplaySetting.Copy()
                .Line1 = Me.Line1.Copy()
                .Line2 = Me.Line2.Copy()
                .Line3 = Me.Line3.Copy()
                .Line4 = Me.Line4.Copy()
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Each line is compared only with the line in the same slot. Two objects whose line
        ''' settings are equal but placed in different slots compare unequal. The argument must not
        ''' be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            With objInfo
                If Not Me.DisplaySetting.Equals(.DisplaySetting) Then
                    Return False
                End If
                If Not Me.Line1.Equals(.Line1) Then
                    Return False
                End If
                If Not Me.Line2.Equals(.Line2) Then
                    Return False
                End If
                If Not Me.Line3.Equals(.Line3) Then
                    Return False
                End If
                If Not Me.Line4.Equals(.Line4) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region
    End Class
End Namespace
