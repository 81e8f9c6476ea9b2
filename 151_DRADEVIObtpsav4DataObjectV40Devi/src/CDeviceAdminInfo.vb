' Holds the administration-side data of one device as seven child objects: status, counters,
' storage, TBS certificate, consumables, part status and enabled functions. Each child is created
' on construction, so a new instance exposes no Nothing child until a setter assigns one. Copy
' builds a new instance from each child's own Copy, and the typed Equals compares the children one
' by one. Both methods call members on every child of this instance, so they need all seven
' children to be set.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminInfo

''' <summary>
''' The XmlType attribute puts this type in the XML namespace "DataObjectV40.Device" when it is
''' handled by XmlSerializer. XmlSerializer can then read and write each public read/write property
''' below as a child element.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device")> _
Public Class CDeviceAdminInfo

#Region "Define"
    ''' <summary>
    ''' Each field is created with New, so reading a property on a fresh instance returns an empty
    ''' child object rather than Nothing.
    ''' </summary>
    Private myStatusInfo As New CDeviceStatusInfo() 'Device status information
    Private myCounterInfo As New CDeviceCounterInfo() 'Device counter info
    Private myStorageInf As New CStorageInf() 'Storage information
    Private myTbsCertificateInf As New CTbsCertificateInf() 'TBS Certification information
    Private myConsumableList As New CConsumableList() 'Consumable List
    Private myDevicePartStatus As New CDevicePartStatus() 'Device part status information
    Private myEnableFunctionInfo As New CEnableFunctionInfo() 'Enable Function
#End Region

#Region "Property"
    'Device status information
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get
        Set(ByVal value As CDeviceStatusInfo)
            Me.myStatusInfo = value
        End Set
    End Property

    'Device counter information
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get
        Set(ByVal value As CDeviceCounterInfo)
            Me.myCounterInfo = value
        End Set
    End Property

    'Storage information
    Public Property StorageInf() As CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal value As CStorageInf)
            Me.myStorageInf = value
        End Set
    End Property

    'TBS Certification information
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal value As CTbsCertificateInf)
            Me.myTbsCertificateInf = value
        End Set
    End Property

    'Consumable List
    Public Property ConsumableList() As CConsumableList
        Get
            Return Me.myConsumableList
        End Get
        Set(ByVal value As CConsumableList)
            Me.myConsumableList = value
        End Set
    End Property

    'Device part status information
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal value As CDevicePartStatus)
            Me.myDevicePartStatus = value
        End Set
    End Property

    'Enable Function
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return Me.myEnableFunctionInfo
        End Get
        Set(ByVal value As CEnableFunctionInfo)
            Me.myEnableFunctionInfo = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' Returns a new CDeviceAdminInfo whose seven children are the results of the matching child
    ''' Copy calls. The copy does not take the child references held by this instance.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim objInfo As New CDeviceAdminInfo()

        ' The assignments go through the public setters, replacing the default children that the
        ' new instance created on construction. A child of this instance that is Nothing makes its
        ' Copy call throw NullReferenceException.
        With objInfo
            'Device status information
            .StatusInfo = Me.StatusInfo.Copy()
            'Device counter information
            .CounterInfo = Me.CounterInfo.Copy()
            'Storage information
            .StorageInf = Me.StorageInf.Copy()
            'TBS Certification information
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            'Consumable List
            .ConsumableList = Me.ConsumableList.Copy()
            'Device part status information
            .DevicePartStatus = Me.DevicePartStatus.Copy()
            'Enable Function
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Compares the seven children in declaration order and returns False at the first pair whose
    ''' Equals fails. It returns True only when all seven pairs match. As an Overloads member, it is
    ''' picked only for a CDeviceAdminInfo argument; a call through Object.Equals uses the inherited
    ''' comparison instead.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing, since its properties are read inside the With block. Each
        ' child of this instance must also be set, because Equals is called on it.
        With objInfo
            'Device status information
            If Not Me.StatusInfo.Equals(.StatusInfo) Then
                Return False
            End If
            'Device counter information
            If Not Me.CounterInfo.Equals(.CounterInfo) Then
                Return False
            End If
            'Storage information
            If Not Me.StorageInf.Equals(.StorageInf) Then
                Return False
            End If
            'TBS Certification information
            If Not Me.TbsCertificateInf.Equals(.TbsCertificateInf) Then
                Return False
            End If
            'Consumable List
            If Not Me.ConsumableList.Equals(.ConsumableList) Then
                Return False
            End If
            'Device part status information
            If Not Me.DevicePartStatus.Equals(.DevicePartStatus) Then
                Return False
            End If
            'Enable Function
            If Not Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) Then
                Return False
            End If
            ' Reached only after all seven child comparisons have passed.
            Return True
        End With
    End Function

#End Region

End Class
