''' <summary>
''' ·•À½Ş‰ïĞŠÇ—î•ñ
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device")> _
Public Class CDeviceAdminInfo
       ''' <summary>
       ''' All nine members start as new objects. Copy and Equals call into each one without a
       ''' Nothing check, so a property set to Nothing makes them raise NullReferenceException.
       ''' </summary>
       Private myStatusInfo As New AdminInfo.CDeviceStatusInfo
       Private myCounterInfo As New AdminInfo.CDeviceCounterInfo
       Private myStorageInf As New AdminInfo.CStorageInf
       Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf
       Private myConsumableList As New AdminInfo.CConsumableList
       Private myDevicePartStatus As New AdminInfo.CDevicePartStatus
       ''' <summary>
       ''' EnableFunctionInfo and EnableFunctionInfo2 are different types held side by side, and
       ''' each is copied and compared on its own.
       ''' </summary>
       Private myEnableFunctionInfo As New AdminInfo.CEnableFunctionInfo
       Private myEnableFunctionInfo2 As New AdminInfo.CEnableFunctionInfo2
       Private myExternalCertificateInfoList As New AdminInfo.CExternalCertificateInfoList

       'ÊŞ”ÊŞ²½Ê…ÆŞ‘Ôî•ñ
       Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
           Get
               ' Getters return the held object itself, so changes made through them alter this
               ' instance; Copy gives a detached one.
               Return myStatusInfo
           End Get
           Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
               ' Setters store the given reference, which stays shared with the caller.
               myStatusInfo = Value
           End Set
       End Property
       'ÊŞ”ÏÀŞİÀï°ÊŞî•ñ
       Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
           Get
               Return myCounterInfo
           End Get
           Set(ByVal Value As AdminInfo.CDeviceCounterInfo)
               myCounterInfo = Value
           End Set
       End Property
       'ÊŞ¸×½Ô°ÊŞÕİ‹óg—pŠ„‡î•ñ
       Public Property StorageInf() As AdminInfo.CStorageInf
           Get
               Return myStorageInf
           End Get
           Set(ByVal Value As AdminInfo.CStorageInf)
               myStorageInf = Value
           End Set
       End Property
       'TbS?QÆî•ñ
       Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
           Get
               Return myTbsCertificateInf
           End Get
           Set(ByVal Value As AdminInfo.CTbsCertificateInf)
               myTbsCertificateInf = Value
           End Set
       End Property
       '¹Ø¸ÑÉŞ×³÷½Û°Ú×²Ês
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

       Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
           Get
               Return myExternalCertificateInfoList
           End Get
           Set(ByVal Value As AdminInfo.CExternalCertificateInfoList)
               myExternalCertificateInfoList = Value
           End Set
       End Property

       ''' <summary>
       ''' XmlSerializer needs this public parameterless constructor to rebuild the object from XML.
       ''' </summary>
       Public Sub New()
       End Sub
       ''' <summary>
       ''' The new instance's default members are built first and then replaced by copies of this
       ''' one's nine, each made by that member's own Copy.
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
               .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()
           End With
           Return objInfo
       End Function

       ''' <summary>
       ''' Checks the members in declaration order and returns False at the first difference. A
       ''' Nothing argument is not checked and raises NullReferenceException. Because this is an
       ''' overload, it is not used when the argument is typed Object.
       ''' </summary>
       Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
           With objInfo
               If Not Me.StatusInfo.Equals(.StatusInfo) Then Return False
               If Not Me.CounterInfo.Equals(.CounterInfo) Then Return False
               If Not Me.StorageInf.Equals(.StorageInf) Then Return False
               If Not Me.TbsCertificateInf.Equals(.TbsCertificateInf) Then Return False
               If Not Me.ConsumableList.Equals(.ConsumableList) Then Return False
               If Not Me.DevicePartStatus.Equals(.DevicePartStatus) Then Return False
               If Not Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) Then Return False
               If Not Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) Then Return False
               If Not Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) Then Return False
           End With
           ' Reached only when all nine members compare equal.
           Return True
       End Function
   End Class
