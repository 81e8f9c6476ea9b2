' Groups a device's administrative information into one XML-serializable object: status, counters,
' storage, certificate, consumables, part status and two purchased-function sets. Each of the
' eight children starts as its own new instance. Each is exposed through a read/write property
' that stores whatever reference it is given. Copy and Equals visit the same eight children in the
' same order and hand the work to each child's own Copy and Equals. A new child must therefore be
' added as a field, as a property (so it is serialized), in Copy and in Equals.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo

''' <summary>
''' The XmlType attribute puts this type in the DataObjectV41.Device XML namespace when
''' XmlSerializer reads or writes it, and each public read/write property below becomes one
''' serialized element.
''' </summary>
<XmlType(Namespace:="DataObjectV41.Device")> _
Public Class CDeviceAdminInfo

#Region "Attribute"

    ''' <summary>
    ''' ステータス情報
    ''' </summary>
    Private myStatusInfo As New CDeviceStatusInfo

    ''' <summary>
    ''' カウンタ情報
    ''' </summary>
    Private myCounterInfo As New CDeviceCounterInfo

    ''' <summary>
    ''' ストレージ情報
    ''' </summary>
    Private myStorageInf As New CStorageInf

    ''' <summary>
    ''' 証明書情報
    ''' </summary>
    Private myTbsCertificateInf As New CTbsCertificateInf

    ''' <summary>
    ''' 消耗品情報
    ''' </summary>
    Private myConsumableList As New CConsumableList

    ''' <summary>
    ''' 部品状態情報（定着ユニット、ドラムユニット、現像ユニット、定着ベルト等）
    ''' </summary>
    Private myDevicePartStatus As New CDevicePartStatus

    ''' <summary>
    ''' 購入機能情報1
    ''' </summary>
    Private myEnableFunctionInfo As New CEnableFunctionInfo

    ''' <summary>
    ''' 購入機能情報2
    ''' </summary>
    Private myEnableFunctionInfo2 As New CEnableFunctionInfo2

#End Region

#Region "Properties"

    ''' <summary>
    ''' ステータス情報
    ''' </summary>
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As CDeviceStatusInfo)
            ' The setter accepts Nothing. A child stored as Nothing later makes Copy and Equals
            ' throw NullReferenceException when they reach it.
            myStatusInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタ情報
    ''' </summary>
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal Value As CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' ストレージ情報
    ''' </summary>
    Public Property StorageInf() As CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal Value As CStorageInf)
            myStorageInf = Value
        End Set
    End Property

    ''' <summary>
    ''' 証明書情報
    ''' </summary>
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal Value As CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property


    ''' <summary>
    ''' 消耗品情報
    ''' </summary>
    Public Property ConsumableList() As CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal Value As CConsumableList)
            myConsumableList = Value
        End Set
    End Property

    ''' <summary>
    ''' 部品状態情報（定着ユニット、ドラムユニット、現像ユニット、定着ベルト等）
    ''' </summary>
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal Value As CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' 購入機能情報1
    ''' </summary>
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal Value As CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' 購入機能情報2
    ''' </summary>
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
        Get
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal Value As CEnableFunctionInfo2)
            myEnableFunctionInfo2 = Value
        End Set
    End Property

#End Region

#Region "Constractor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy Function
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        ' Builds a fresh instance and replaces each of its default children with the result of the
        ' matching child's Copy, so the result holds what those Copy methods return rather than
        ' this object's own child references.
        Dim objCDA As New CDeviceAdminInfo
        With objCDA
            .StatusInfo = Me.StatusInfo.Copy
            .CounterInfo = Me.CounterInfo.Copy
            .StorageInf = Me.StorageInf.Copy
            .TbsCertificateInf = Me.TbsCertificateInf.Copy
            .ConsumableList = Me.ConsumableList.Copy
            .DevicePartStatus = Me.DevicePartStatus.Copy
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
        End With
        ' Assigning to the function name sets the value that Copy returns.
        Copy = objCDA
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals Function
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing, because reading its members in this With block would throw.
        ' Children are compared in declaration order and the first mismatch returns False at once;
        ' for example, a differing CounterInfo returns False before StorageInf is ever compared.
        With objInfo
            If Me.StatusInfo.Equals(.StatusInfo) = False Then
                Equals = False
                Exit Function
            End If
            If Me.CounterInfo.Equals(.CounterInfo) = False Then
                Equals = False
                Exit Function
            End If
            If Me.StorageInf.Equals(.StorageInf) = False Then
                Equals = False
                Exit Function
            End If
            If Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False Then
                Equals = False
                Exit Function
            End If
            ' Consumables and part status are compared only after status, counters, storage and
            ' certificate have all matched.
            If Me.ConsumableList.Equals(.ConsumableList) = False Then
                Equals = False
                Exit Function
            End If
            If Me.DevicePartStatus.Equals(.DevicePartStatus) = False Then
                Equals = False
                Exit Function
            End If
            If Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then
                Equals = False
                Exit Function
            End If
            If Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then
                Equals = False
                Exit Function
            End If

        End With
        ' Reached only when all eight child comparisons returned True.
        Equals = True
    End Function
#End Region

End Class
