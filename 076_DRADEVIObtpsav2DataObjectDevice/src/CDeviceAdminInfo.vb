' Gathers a device's administrative state into one XML-serializable object: status, counters,
' storage, root certificate, consumables and part status. The constructor builds all six parts,
' which lets Copy and Equals call each part's own Copy or Equals without null checks and gives
' XmlSerializer the parameterless constructor it needs. Copy makes a new object from the parts'
' copies. Equals compares the parts in declaration order and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo

''' <summary>
''' The XML type namespace is DataObject.Device, the same one CAddress and CAuthentication use,
''' rather than a sub-namespace like the box classes.
''' </summary>
<XmlType(Namespace:="DataObject.Device")> _
Public Class CDeviceAdminInfo

#Region "PrivateField"

    ''' <summary>
    ''' All six fields start as Nothing and are set by the constructor. Assigning Nothing through a
    ''' property later makes Copy and Equals throw NullReferenceException.
    ''' </summary>
    Private myStatusInfo As CDeviceStatusInfo = Nothing
    Private myCounterInfo As CDeviceCounterInfo = Nothing
    Private myStorageInf As CStorageInf = Nothing
    Private myTbsCertificateInf As CTbsCertificateInf = Nothing
    Private myConsumableList As CConsumableList = Nothing
    Private myDevicePartStatus As CDevicePartStatus = Nothing

#End Region

#Region "Accessor"

    ''' <summary>
    ''' StatusInfo
    ''' </summary>
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return (myStatusInfo)
        End Get
        Set(ByVal Value As CDeviceStatusInfo)
            myStatusInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' CounterInfo
    ''' </summary>
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return (myCounterInfo)
        End Get
        Set(ByVal Value As CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property


    ''' <summary>
    ''' HDD Information
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StorageInf() As DataObject.Device.AdminInfo.CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal Value As DataObject.Device.AdminInfo.CStorageInf)
            Me.myStorageInf = Value
        End Set
    End Property

    ''' <summary>
    ''' Root certification information(self-signed)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TbsCertificateInf() As DataObject.Device.AdminInfo.CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal Value As DataObject.Device.AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = Value
        End Set
    End Property
    ''' <summary>
    ''' Consumable
    ''' </summary>
    Public Property ConsumableList() As CConsumableList
        Get
            Return (myConsumableList)
        End Get
        Set(ByVal Value As CConsumableList)
            myConsumableList = Value
        End Set
    End Property

    ''' <summary>
    ''' Device part status
    ''' </summary>
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal Value As CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constractor(none parameter)
    ''' </summary>
    Public Sub New()
        myStatusInfo = New DataObject.Device.AdminInfo.CDeviceStatusInfo()
        myCounterInfo = New DataObject.Device.AdminInfo.CDeviceCounterInfo()
        myStorageInf = New CStorageInf()
        myTbsCertificateInf = New CTbsCertificateInf()
        myConsumableList = New CConsumableList()
        myDevicePartStatus = New CDevicePartStatus()
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceAdminInfo
        ' The new object's constructor builds six default parts, which the With block immediately
        ' replaces with copies of this object's parts.
        Dim newObj As New CDeviceAdminInfo()
        With newObj
            .StatusInfo = myStatusInfo.Copy()
            .CounterInfo = myCounterInfo.Copy()
            .StorageInf = myStorageInf.Copy()
            .TbsCertificateInf = myTbsCertificateInf.Copy()
            .ConsumableList = myConsumableList.Copy()
            .DevicePartStatus = myDevicePartStatus.Copy()
        End With
        Copy = newObj
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            ' objInfo must not be Nothing, since With dereferences it. Each part's own Equals
            ' decides what counts as equal for that part, and the first mismatch returns False.
            If (Not (Me.StatusInfo.Equals(.StatusInfo))) Then
                Return False
            End If
            If (Not (Me.CounterInfo.Equals(.CounterInfo))) Then
                Return False
            End If
            If (Not (Me.StorageInf.Equals(.StorageInf))) Then
                Return False
            End If
            If (Not (Me.TbsCertificateInf.Equals(.TbsCertificateInf))) Then
                Return False
            End If
            If (Not (Me.ConsumableList.Equals(.ConsumableList))) Then
                Return (False)
            End If
            If (Not (Me.DevicePartStatus.Equals(.DevicePartStatus))) Then
                Return False
            End If
        End With
        Equals = (True)
    End Function
#End Region

End Class
