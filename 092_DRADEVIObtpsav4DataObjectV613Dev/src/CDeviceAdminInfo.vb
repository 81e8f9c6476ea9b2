''' <summary>
''' Collects nine administrative-information objects from the AdminInfo namespace into one node that
''' XmlSerializer places in the DataObjectV613.Device XML namespace. Every field starts as a new
''' instance, so a freshly built object can be copied, compared or serialized without null checks.
''' Copy creates a new container and fills each property from the matching child's Copy, so how deep
''' the duplicate goes depends on those child methods. Equals visits the children in the same order
''' and returns False at the first one whose Equals reports a difference.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV613.Device")> _
Public Class CDeviceAdminInfo

    ''' <summary>
    ''' Creating each child up front is what lets Copy and Equals dereference every property without
    ''' testing for Nothing.
    ''' </summary>
    Private myStatusInfo As AdminInfo.CDeviceStatusInfo = New AdminInfo.CDeviceStatusInfo
    Private myCounterInfo As AdminInfo.CDeviceCounterInfo = New AdminInfo.CDeviceCounterInfo
    Private myStorageInf As AdminInfo.CStorageInf = New AdminInfo.CStorageInf
    Private myTbsCertificateInf As AdminInfo.CTbsCertificateInf = New AdminInfo.CTbsCertificateInf
    Private myConsumableList As AdminInfo.CConsumableList = New AdminInfo.CConsumableList
    Private myDevicePartStatus As AdminInfo.CDevicePartStatus = New AdminInfo.CDevicePartStatus
    Private myEnableFunctionInfo As AdminInfo.CEnableFunctionInfo = New AdminInfo.CEnableFunctionInfo
    Private myEnableFunctionInfo2 As AdminInfo.CEnableFunctionInfo2 = New AdminInfo.CEnableFunctionInfo2
    Private myExternalCertificateInfoList As AdminInfo.CExternalCertificateInfoList = New AdminInfo.CExternalCertificateInfoList
    ''' <summary>
    ''' Each setter stores the given reference as is. Assigning Nothing makes the next Copy or
    ''' Equals throw, and assigning an object used elsewhere lets both owners see the same changes.
    ''' </summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Set(ByVal value As AdminInfo.CDeviceStatusInfo)
            myStatusInfo = value
        End Set
        Get
            Return myStatusInfo
        End Get
    End Property
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Set(ByVal value As AdminInfo.CDeviceCounterInfo)
            myCounterInfo = value
        End Set
        Get
            Return myCounterInfo
        End Get
    End Property
    Public Property StorageInf() As AdminInfo.CStorageInf
        Set(ByVal value As AdminInfo.CStorageInf)
            myStorageInf = value
        End Set
        Get
            Return myStorageInf
        End Get
    End Property
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Set(ByVal value As AdminInfo.CTbsCertificateInf)
            myTbsCertificateInf = value
        End Set
        Get
            Return myTbsCertificateInf
        End Get
    End Property
    Public Property ConsumableList() As AdminInfo.CConsumableList
        Set(ByVal value As AdminInfo.CConsumableList)
            myConsumableList = value
        End Set
        Get
            Return myConsumableList
        End Get
    End Property

    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Set(ByVal value As AdminInfo.CDevicePartStatus)
            myDevicePartStatus = value
        End Set
        Get
            Return myDevicePartStatus
        End Get
    End Property

    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Set(ByVal value As AdminInfo.CEnableFunctionInfo)
            myEnableFunctionInfo = value
        End Set
        Get
            Return myEnableFunctionInfo
        End Get
    End Property

    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2
        Set(ByVal value As AdminInfo.CEnableFunctionInfo2)
            myEnableFunctionInfo2 = value
        End Set
        Get
            Return myEnableFunctionInfo2
        End Get
    End Property

    Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
        Set(ByVal value As AdminInfo.CExternalCertificateInfoList)
            myExternalCertificateInfoList = value
        End Set
        Get
            Return myExternalCertificateInfoList
        End Get
    End Property

    ''' <summary>
    ''' The children created by the new container's field initializers are replaced at once by the
    ''' copies. The result shares no child reference with this instance as long as each child's Copy
    ''' returns a new object.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim cpyDeviceAdminInfo As CDeviceAdminInfo = New CDeviceAdminInfo
        cpyDeviceAdminInfo.StatusInfo = Me.StatusInfo.Copy
        cpyDeviceAdminInfo.CounterInfo = Me.CounterInfo.Copy

        cpyDeviceAdminInfo.StorageInf = Me.StorageInf.Copy
        cpyDeviceAdminInfo.TbsCertificateInf = Me.TbsCertificateInf.Copy

        cpyDeviceAdminInfo.ConsumableList = Me.ConsumableList.Copy

        cpyDeviceAdminInfo.DevicePartStatus = Me.DevicePartStatus.Copy

        cpyDeviceAdminInfo.EnableFunctionInfo = Me.EnableFunctionInfo.Copy
        cpyDeviceAdminInfo.EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy

        cpyDeviceAdminInfo.ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy
        Copy = cpyDeviceAdminInfo
    End Function
    ''' <summary>
    ''' This typed method does not override Object.Equals or GetHashCode, so hash-based collections
    ''' and code holding the object as Object use reference identity instead. A Nothing argument
    ''' throws at the first member access inside the With block.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            ' Checks follow the same order as Copy. Reordering them would change only how soon a
            ' mismatch is found, not the result, because any failing child gives False.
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

            If Not Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) Then
                Return False
            End If
            If Not Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) Then
                Return False
            End If

            If Not Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) Then
                Return False
            End If
        End With

        ' Reached only when all nine children report equality.
        Return True
    End Function

End Class
