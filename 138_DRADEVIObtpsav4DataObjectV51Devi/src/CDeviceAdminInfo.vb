' Holds a device's administrative information as eight nested child objects, each a read/write
' property that XmlSerializer writes and reads under the DataObjectV51.Device namespace. Every
' field starts as a new instance. A fresh object, or one deserialized from XML that lacks a child
' element, therefore still has a value there. Copy makes a new object from each child's own Copy,
' and Equals compares child by child through each child's own Equals. Both methods walk the same
' eight properties, so a property added here has to be added to both.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminInfo

<XmlType([Namespace]:="DataObjectV51.Device")> _
Public Class CDeviceAdminInfo

    '端末IDはパス情報とXMLファイルの属性情報を参照

#Region "  Member Definition  "

    '端末ステータス情報
    Private myStatusInfo As CDeviceStatusInfo = _
            New CDeviceStatusInfo()
    '端末カウンタ情報
    Private myCounterInfo As CDeviceCounterInfo = _
            New CDeviceCounterInfo()
    '記憶装置情報
    Private myStorageInf As CStorageInf = _
            New CStorageInf()
    'SSLサーバ証明書情報
    Private myTbsCertificateInf As CTbsCertificateInf = _
            New CTbsCertificateInf()
    '消耗品リスト情報
    Private myConsumableList As CConsumableList = _
            New CConsumableList()
    '装置部品状態情報
    Private myDevicePartStatus As CDevicePartStatus = _
            New CDevicePartStatus()
    '制限機能状況情報
    Private myEnableFunctionInfo As CEnableFunctionInfo = _
            New CEnableFunctionInfo()
    '制限機能状況情報2
    Private myEnableFunctionInfo2 As CEnableFunctionInfo2 = _
            New CEnableFunctionInfo2()

#End Region

#Region " Property Definition "

    '端末ステータス情報
    Public Property StatusInfo() As CDeviceStatusInfo
        Set(ByVal Value As CDeviceStatusInfo)
            ' The setter stores whatever it is given, including Nothing. Copy and Equals call
            ' members on this property without a Nothing check, so they throw
            ' NullReferenceException if it is Nothing.
            myStatusInfo = Value
        End Set
        Get
            Return (myStatusInfo)
        End Get
    End Property

    '端末カウンタ情報
    Public Property CounterInfo() As CDeviceCounterInfo
        Set(ByVal Value As CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
        Get
            Return (myCounterInfo)
        End Get
    End Property

    '記憶装置情報
    Public Property StorageInf() As CStorageInf
        Set(ByVal Value As CStorageInf)
            myStorageInf = Value
        End Set
        Get
            Return (myStorageInf)
        End Get
    End Property

    'SSLサーバ証明書情報
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Set(ByVal Value As CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
        Get
            Return (myTbsCertificateInf)
        End Get
    End Property

    '消耗品リスト情報
    Public Property ConsumableList() As CConsumableList
        Set(ByVal Value As CConsumableList)
            myConsumableList = Value
        End Set
        Get
            Return (myConsumableList)
        End Get
    End Property

    '装置部品状態情報
    Public Property DevicePartStatus() As CDevicePartStatus
        Set(ByVal Value As CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
        Get
            Return (myDevicePartStatus)
        End Get
    End Property

    '制限機能状況情報
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Set(ByVal Value As CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
        Get
            Return (myEnableFunctionInfo)
        End Get
    End Property

    '制限機能状況情報2
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
        Set(ByVal Value As CEnableFunctionInfo2)
            myEnableFunctionInfo2 = Value
        End Set
        Get
            Return (myEnableFunctionInfo2)
        End Get
    End Property

#End Region

#Region "   Methods  "

    ''' <summary>
    ''' Builds a new instance, then replaces each of its default children with the Copy of the
    ''' matching child of this object, so the children made by the new object's field initialisers
    ''' are discarded. Every property on this object must hold an instance, or the call throws.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        Dim newClass As New CDeviceAdminInfo()

        With newClass
            .StatusInfo = Me.StatusInfo.Copy()
            .CounterInfo = Me.CounterInfo.Copy()
            .StorageInf = Me.StorageInf.Copy()
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            .ConsumableList = Me.ConsumableList.Copy()
            .DevicePartStatus = Me.DevicePartStatus.Copy()
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
        End With
        Return (newClass)
    End Function

    ''' <summary>
    ''' Compares the eight children in declaration order. It returns False at the first child whose
    ''' Equals reports a difference, and True only when all eight match. objInfo must not be
    ''' Nothing, because the With block reads its properties directly. This method does not override
    ''' Object.Equals or GetHashCode, so hashing collections still use reference identity.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            ' Example: if only CounterInfo differs, this check passes, the next one returns False,
            ' and the remaining six children are never compared.
            If (Me.StatusInfo.Equals(.StatusInfo) = False) Then
                Return (False)
            End If
            If (Me.CounterInfo.Equals(.CounterInfo) = False) Then
                Return (False)
            End If
            If (Me.StorageInf.Equals(.StorageInf) = False) Then
                Return (False)
            End If
            If (Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False) Then
                Return (False)
            End If
            If (Me.ConsumableList.Equals(.ConsumableList) = False) Then
                Return (False)
            End If
            If (Me.DevicePartStatus.Equals(.DevicePartStatus) = False) Then
                Return (False)
            End If
            If (Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False) Then
                Return (False)
            End If
            If (Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False) Then
                Return (False)
            End If
        End With
        ' Reached only after all eight checks have passed.
        Return (True)
    End Function

#End Region

End Class
