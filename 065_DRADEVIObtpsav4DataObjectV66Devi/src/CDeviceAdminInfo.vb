' Collects a device's administrative information in one serializable object: status, counters,
' storage, a TBS certificate, consumables, part status, two sets of usable-function data and a
' list of external certificates. Each member begins as a new default instance. Copy rebuilds the
' object from each member's Copy, and Equals compares the same nine members in order, stopping at
' the first difference. The member lists in Copy and Equals are kept by hand, so a new property is
' ignored by both until it is added to each.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo

<Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device")> _
Public Class CDeviceAdminInfo
    ''' <summary>
    ''' Inline creation keeps this member non-null on a new instance. If a caller assigns Nothing
    ''' through the setter, Copy and Equals then throw on it.
    ''' </summary>
    Private myStatusInfo As New CDeviceStatusInfo
    ''' <summary>
    ''' ステータス情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal value As CDeviceStatusInfo)
            myStatusInfo = value
        End Set
    End Property
    Private myCounterInfo As New CDeviceCounterInfo
    ''' <summary>
    ''' カウンター情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal value As CDeviceCounterInfo)
            myCounterInfo = value
        End Set
    End Property

    Private myStorageInf As New CStorageInf
    ''' <summary>
    ''' ストレージ情報██
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StorageInf() As CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal value As CStorageInf)
            myStorageInf = value
        End Set
    End Property

    Private myTbsCertificateInf As New CTbsCertificateInf
    ''' <summary>
    ''' TBS証明書情報██
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal value As CTbsCertificateInf)
            myTbsCertificateInf = value
        End Set
    End Property

    Private myConsumableList As New CConsumableList
    ''' <summary>
    ''' 消耗品██リスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConsumableList() As CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal value As CConsumableList)
            myConsumableList = value
        End Set
    End Property

    Private myDevicePartStatus As New CDevicePartStatus
    ''' <summary>
    ''' 装置内部品状態
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal value As CDevicePartStatus)
            myDevicePartStatus = value
        End Set
    End Property

    Private myEnableFunctionInfo As New CEnableFunctionInfo
    ''' <summary>
    ''' 使用可能機能情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal value As CEnableFunctionInfo)
            myEnableFunctionInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Held, copied and compared independently of EnableFunctionInfo, even though both carry the
    ''' same summary text; only the type tells them apart.
    ''' </summary>
    Private myEnableFunctionInfo2 As New CEnableFunctionInfo2
    ''' <summary>
    ''' 使用可能機能情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
        Get
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal value As CEnableFunctionInfo2)
            myEnableFunctionInfo2 = value
        End Set
    End Property

    Private myExternalCertificateInfoList As New CExternalCertificateInfoList
    ''' <summary>
    ''' 外部証明書インフォメーションリスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExternalCertificateInfoList() As CExternalCertificateInfoList
        Get
            Return myExternalCertificateInfoList
        End Get
        Set(ByVal value As CExternalCertificateInfoList)
            myExternalCertificateInfoList = value
        End Set
    End Property

#Region "Constructor"
    ''' <summary>
    ''' Parameterless and public so XmlSerializer can construct the object before filling its
    ''' properties.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' Each assignment replaces the default member created by the new instance's initializer, so
    ''' nothing from that default survives in the result.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim ret As New CDeviceAdminInfo
        With ret
            .StatusInfo = Me.StatusInfo.Copy
            .CounterInfo = Me.CounterInfo.Copy
            .StorageInf = Me.StorageInf.Copy
            .TbsCertificateInf = Me.TbsCertificateInf.Copy
            .ConsumableList = Me.ConsumableList.Copy
            .DevicePartStatus = Me.DevicePartStatus.Copy
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
            .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy
        End With
        Return ret
    End Function
#End Region

    ''' <summary>
    ''' objInfo must not be Nothing, because the With block dereferences it on the first check. The
    ''' order of the checks affects only which comparison runs first, not the result.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean

        With objInfo
            If StatusInfo.Equals(.StatusInfo) = False Then
                Return False
            End If

            If CounterInfo.Equals(.CounterInfo) = False Then
                Return False
            End If

            If StorageInf.Equals(.StorageInf) = False Then
                Return False
            End If

            If TbsCertificateInf.Equals(.TbsCertificateInf) = False Then
                Return False
            End If

            If ConsumableList.Equals(.ConsumableList) = False Then
                Return False
            End If

            If DevicePartStatus.Equals(.DevicePartStatus) = False Then
                Return False
            End If

            If EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then
                Return False
            End If

            If EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then
                Return False
            End If
            ' This is the last check; reaching the Return below means all nine members matched.
            If ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False Then
                Return False
            End If
        End With

        Return True
    End Function

End Class
