''' <summary>
''' Device AdminInfo Class
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device")> _
Public Class CDeviceAdminInfo

    ''' <summary>
    ''' Device Adding Status Information
    ''' </summary>
    Private myStatusInfo As New AdminInfo.CDeviceStatusInfo

    ''' <summary>
    ''' Device Page Counter Information
    ''' </summary>
    Private myCounterInfo As New AdminInfo.CDeviceCounterInfo


    ''' <summary>
    ''' Device Harddisk Information
    ''' </summary>
    Private myStorageInf As New AdminInfo.CStorageInf
    ''' <summary>
    ''' Tbs Certificate for Device Information 
    ''' </summary>
    Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf


    ''' <summary>
    ''' Device Consumable Information
    ''' </summary>
    Private myConsumableList As New AdminInfo.CConsumableList

    ''' <summary>
    ''' Like the other members, part status is created here so Copy and Equals can call into it on a
    ''' new object without null checks.
    ''' </summary>
    Private myDevicePartStatus As New AdminInfo.CDevicePartStatus()
    ''' <summary>
    ''' Devide enable or disable Function Information
    ''' </summary>
    Private myEnableFunctionInfo As New AdminInfo.CEnableFunctionInfo

    ''' <summary>
    ''' A second enable-function object of its own type, held beside EnableFunctionInfo; both are
    ''' copied and compared separately.
    ''' </summary>
    Private myEnableFunctionInfo2 As New AdminInfo.CEnableFunctionInfo2

    ''' <summary>
    ''' External Certificate 一覧
    ''' </summary>
    Private myExternalCertificateInfoList As New AdminInfo.CExternalCertificateInfoList

#Region "Property"
    ''' <summary>
    ''' Device Adding Status Information
    ''' </summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            ' Each getter returns the stored object itself rather than a copy, so changes made
            ' through it alter this object directly.
            Return Me.myStatusInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
            ' Setters store the given reference without copying, so the caller and this object
            ' then share it; assigning Nothing makes Copy and Equals throw.
            Me.myStatusInfo = Value
        End Set
    End Property


    ''' <summary>
    ''' Device Page Counter Information
    ''' </summary>
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceCounterInfo)
            Me.myCounterInfo = Value
        End Set
    End Property


    ''' <summary>
    ''' Device Harddisk Information
    ''' </summary>
    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal Value As AdminInfo.CStorageInf)
            Me.myStorageInf = Value
        End Set
    End Property

    ''' <summary>
    ''' Tbs Certificate for Device Information
    ''' </summary>
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal Value As AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = Value
        End Set
    End Property


    ''' <summary>
    ''' Device Consumable Information
    ''' </summary>
    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            Return Me.myConsumableList
        End Get
        Set(ByVal Value As AdminInfo.CConsumableList)
            Me.myConsumableList = Value
        End Set
    End Property

    ''' <summary>
    ''' DevicePartStatus has no doc comment of its own, but as a public read/write property it is
    ''' serialized, copied and compared like the others.
    ''' </summary>
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal value As AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Devide enable or disable Function Information
    ''' </summary>
    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Get
            Return Me.myEnableFunctionInfo
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo)
            Me.myEnableFunctionInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' EnableFunctionInfo2 has its own field, property, Copy line and Equals line; any new member
    ''' here needs all four.
    ''' </summary>
    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2
        Get
            Return Me.myEnableFunctionInfo2
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo2)
            Me.myEnableFunctionInfo2 = Value
        End Set
    End Property

    ''' <summary>
    ''' for use CertificateInfo only for External
    ''' </summary>
    Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
        Get
            Return Me.myExternalCertificateInfoList
        End Get
        Set(ByVal Value As AdminInfo.CExternalCertificateInfoList)
            Me.myExternalCertificateInfoList = Value
        End Set
    End Property

#End Region

#Region "Copy Method"
    ''' <summary>
    ''' this object copy full
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        ' The constructor fills all nine fields with defaults, and each assignment below replaces
        ' one of them with the result of that member's own Copy.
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
            ' Every member must be non-null here, since each Copy call is made on it directly.
            .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()
        End With
        Return objInfo
    End Function
#End Region

#Region "EqualTo Implement"
    ''' <summary>
    ''' EqualTo
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' Overloads Equals for a CDeviceAdminInfo argument rather than overriding Object.Equals.
        ' objInfo must not be Nothing, because its members are read at once.
        With objInfo
            ' Members are compared in the same order as Copy assigns them, returning False at the
            ' first one that differs.
            If Not Me.StatusInfo.Equals(.StatusInfo) Then Return False
            If Not Me.CounterInfo.Equals(.CounterInfo) Then Return False

            If Not Me.StorageInf.Equals(.StorageInf) Then Return False
            If Not Me.TbsCertificateInf.Equals(.TbsCertificateInf) Then Return False


            If Not Me.ConsumableList.Equals(.ConsumableList) Then Return False
            If Not Me.DevicePartStatus.Equals(.DevicePartStatus) Then Return False
            If Not Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) Then Return False
            If Not Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) Then Return False
            ' Comparing with False gives the same test as the Not form used on the lines above.
            If (Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False) Then Return False

        End With
        ' Reached only when all nine member comparisons succeed.
        Return True
    End Function
#End Region

End Class
