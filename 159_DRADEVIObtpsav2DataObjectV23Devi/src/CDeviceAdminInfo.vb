' Gathers six parts of the device's administrative information (status, counters, storage,
' TbsCertificateInf, consumable list and part status) into one object serialized under the
' DataObjectV23.Device XML namespace. The constructor creates each part. Copy sets each property
' of a new instance from that part's own Copy, and Equals compares the parts in declaration order
' and returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo

<XmlType(Namespace:="DataObjectV23.Device")> _
Public Class CDeviceAdminInfo
    Private myStatusInfo As CDeviceStatusInfo
    Private myCounterInfo As CDeviceCounterInfo
    Private myStorageInf As CStorageInf
    Private myTbsCertificateInf As CTbsCertificateInf
    Private myConsumableList As CConsumableList
    Private myDevicePartStatus As CDevicePartStatus

    ''' <summary>
    ''' Filling every part lets Copy and Equals skip Nothing checks. It also gives XML
    ''' deserialization a complete object before it sets properties.
    ''' </summary>
    Public Sub New()
        Me.myStatusInfo = New CDeviceStatusInfo()
        Me.myCounterInfo = New CDeviceCounterInfo()
        Me.myStorageInf = New CStorageInf()
        Me.myTbsCertificateInf = New CTbsCertificateInf()
        Me.myConsumableList = New CConsumableList()
        Me.myDevicePartStatus = New CDevicePartStatus()
    End Sub

    ''' <summary>
    ''' Each property of the result comes from the matching part's Copy, not from the reference held
    ''' here.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim objInfo As New CDeviceAdminInfo()

        With objInfo
            .StatusInfo = Me.StatusInfo.Copy()
            .CounterInfo = Me.CounterInfo.Copy()
            .StorageInf = Me.StorageInf.Copy()
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            .ConsumableList = Me.ConsumableList.Copy()
            .DevicePartStatus = Me.DevicePartStatus.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' The argument and each of its parts must be set. Checks follow the property order, and the
    ''' first mismatch stops the comparison.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            If Not Me.StatusInfo.Equals(.StatusInfo) Then
                Return False
            End If

            If Not Me.CounterInfo.Equals(.CounterInfo) Then
                Return False
            End If

            If Not Me.StorageInf.Equals(.StorageInf) Then
                Return False
            End If

            If Not Me.TbsCertificateInf.Equals(.TbsCertificateInf) Then
                Return False
            End If

            If Not Me.ConsumableList.Equals(.ConsumableList) Then
                Return False
            End If

            If Not Me.DevicePartStatus.Equals(.DevicePartStatus) Then
                Return False
            End If

        End With
        Return True
    End Function

    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get
        Set(ByVal value As CDeviceStatusInfo)
            Me.myStatusInfo = value
        End Set
    End Property

    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get
        Set(ByVal value As CDeviceCounterInfo)
            Me.myCounterInfo = value
        End Set
    End Property

    Public Property StorageInf() As CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal value As CStorageInf)
            Me.myStorageInf = value
        End Set
    End Property

    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal value As CTbsCertificateInf)
            Me.myTbsCertificateInf = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the whole list object, so a caller holding the old list no longer sees
    ''' what this instance uses.
    ''' </summary>
    Public Property ConsumableList() As CConsumableList
        Get
            Return Me.myConsumableList
        End Get
        Set(ByVal value As CConsumableList)
            Me.myConsumableList = value
        End Set
    End Property

    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal value As CDevicePartStatus)
            Me.myDevicePartStatus = value
        End Set
    End Property

End Class
