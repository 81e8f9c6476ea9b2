' Groups a device's administrative information into one XML-serializable object made of eight
' AdminInfo parts, ranging from status and counters to consumables and two function-enable parts.
' The constructor creates every part. Copy and Equals then walk all eight in the same order, each
' delegating to the part's own Copy or Equals. Option Strict On makes every assignment here match
' the declared AdminInfo types, with no implicit narrowing.
Option Strict On

''' <summary>
''' Places the type in the DataObjectV50.Device XML namespace when XmlSerializer writes or reads it.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device")> _
Public Class CDeviceAdminInfo
#Region "プロパティ"

    ''' <summary>
    ''' These fields have no initializers. The constructor creates each part, so any added field
    ''' must also be created there and added to Copy and Equals.
    ''' </summary>
    Private myStatusInfo As AdminInfo.CDeviceStatusInfo
    Private myCounterInfo As AdminInfo.CDeviceCounterInfo
    Private myStorageInf As AdminInfo.CStorageInf
    Private myTbsCertificateInf As AdminInfo.CTbsCertificateInf
    Private myConsumableList As AdminInfo.CConsumableList
    Private myDevicePartStatus As AdminInfo.CDevicePartStatus
    Private myEnableFunctionInfo As AdminInfo.CEnableFunctionInfo
    Private myEnableFunctionInfo2 As AdminInfo.CEnableFunctionInfo2

    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
            myStatusInfo = Value
        End Set
    End Property

    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property

    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal Value As AdminInfo.CStorageInf)
            myStorageInf = Value
        End Set
    End Property

    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal Value As AdminInfo.CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property

    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal Value As AdminInfo.CConsumableList)
            myConsumableList = Value
        End Set
    End Property

    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal Value As AdminInfo.CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property

    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property

    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2
        Get
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo2)
            myEnableFunctionInfo2 = Value
        End Set
    End Property
#End Region

#Region "初期化メソッド"
    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor. It leaves every part non-Nothing,
    ''' so Copy and Equals can call into the parts without checks.
    ''' </summary>
    Public Sub New()
        Me.myStatusInfo = New AdminInfo.CDeviceStatusInfo
        Me.myCounterInfo = New AdminInfo.CDeviceCounterInfo
        Me.myStorageInf = New AdminInfo.CStorageInf
        Me.myTbsCertificateInf = New AdminInfo.CTbsCertificateInf
        Me.myConsumableList = New AdminInfo.CConsumableList
        Me.myDevicePartStatus = New AdminInfo.CDevicePartStatus

        Me.myEnableFunctionInfo = New AdminInfo.CEnableFunctionInfo
        Me.myEnableFunctionInfo2 = New AdminInfo.CEnableFunctionInfo2
    End Sub
#End Region

#Region "データ複製用メソッド"
    ''' <summary>
    ''' The new instance's constructor has already built fresh parts. Each one is then replaced by a
    ''' copy of this instance's part, so the result shares no part references with this one.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim objInfo As New CDeviceAdminInfo
        With objInfo
            .StatusInfo = Me.StatusInfo.Copy()
            .CounterInfo = Me.CounterInfo.Copy()
            .StorageInf = Me.StorageInf.Copy()
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            .ConsumableList = Me.ConsumableList.Copy()
            .DevicePartStatus = Me.DevicePartStatus.Copy()


            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False at the first differing part, in the same order as Copy. objInfo must not be
    ''' Nothing, and a part set to Nothing through its setter on this side raises
    ''' NullReferenceException here.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            If Me.StatusInfo.Equals(.StatusInfo) = False Then Return False
            If Me.CounterInfo.Equals(.CounterInfo) = False Then Return False
            If Me.StorageInf.Equals(.StorageInf) = False Then Return False
            If Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False Then Return False
            If Me.ConsumableList.Equals(.ConsumableList) = False Then Return False
            If Me.DevicePartStatus.Equals(.DevicePartStatus) = False Then Return False

            If Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then Return False
            If Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then Return False

        End With
        Return True
    End Function
#End Region

End Class
