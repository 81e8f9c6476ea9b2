' Gathers four sections of device detail settings into one XML-serialisable object. The sections
' are general information, loading options, a controller list and supported functions. Copy hands
' each section to that section's own Copy, and Equals compares the sections in a fixed order and
' returns False at the first that differs. Each section is created with the object, so callers can
' fill a new instance without building the parts themselves.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.DetailInfo

Namespace AdminSetting
''' <summary>
''' Device Detail Information
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting")> _
Public Class CDeviceDetailInfo

#Region "Parameters"
    ''' <summary>
    ''' All four sections are created here, so each property returns an object on a new instance.
    ''' </summary>
    Private myDeviceGeneralInfo As New CDeviceGeneralInfo
    Private myLoadingOption As New CLoadingOption
    Private myControllerInfList As New CControllerInfList
    Private mySupportFunction As New CSupportFunction
#End Region

#Region "Properties"

    Public Property DeviceGeneralInfo() As CDeviceGeneralInfo
        Get
            Return (myDeviceGeneralInfo)
        End Get
        Set(ByVal value As CDeviceGeneralInfo)
            myDeviceGeneralInfo = value
        End Set
    End Property

    Public Property LoadingOption() As CLoadingOption
        Get
            Return (myLoadingOption)
        End Get
        Set(ByVal value As CLoadingOption)
            myLoadingOption = value
        End Set
    End Property

    Public Property ControllerInfList() As CControllerInfList
        Get
            Return (myControllerInfList)
        End Get
        Set(ByVal value As CControllerInfList)
            myControllerInfList = value
        End Set
    End Property

    Public Property SupportFunction() As CSupportFunction
        Get
            Return (mySupportFunction)
        End Get
        Set(ByVal value As CSupportFunction)
            mySupportFunction = value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceDetailInfo
        ' Assigns the result of each section's own Copy to the new instance. How far each
        ' duplicate goes is decided by that section's Copy.
        Dim returnValue As New CDeviceDetailInfo

        With returnValue
            .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
            .LoadingOption = Me.LoadingOption.Copy
            .ControllerInfList = Me.ControllerInfList.Copy
            .SupportFunction = Me.SupportFunction.Copy
        End With

        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CDeviceDetailInfo
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
        ' Order of checks: general info, loading options, controller list, supported functions.
        ' The method is True only when all four section Equals calls return True.
        With CType(objInfo, CDeviceDetailInfo)
            If (Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False) Then
                Return (False)
            End If
            If (Me.LoadingOption.Equals(.LoadingOption) = False) Then
                Return (False)
            End If
            If (Me.ControllerInfList.Equals(.ControllerInfList) = False) Then
                Return (False)
            End If
            If (Me.SupportFunction.Equals(.SupportFunction) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

#End Region


End Class
End Namespace
