' Gathers nine device administration information objects into one XML-serializable object: status,
' counters, storage, certificate information, consumables, part status, two enabled-function
' objects and an external certificate list. Each part is its own instance, created when the object
' is built and exposed through a read/write property that hands out the stored reference. Copy
' builds a new instance and swaps in each part's own Copy. Equals checks the same parts in field
' order and returns False at the first difference. Both expect every part, and the argument to
' Equals, to be non-Nothing.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminInfo

''' <summary>
''' XmlType gives this type the shared DataObjectV612.Device XML namespace used by its sibling
''' types.
''' </summary>
<XmlType(Namespace:="DataObjectV612.Device")> _
Public Class CDeviceAdminInfo

    '------------------------------------------------------------------------------------
    'private
    '------------------------------------------------------------------------------------
    Private myStatusInfo As New CDeviceStatusInfo
    Private myCounterInfo As New CDeviceCounterInfo
    Private myStorageInf As New CStorageInf
    Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf
    Private myConsumableList As New AdminInfo.CConsumableList
    Private myDevicePartStatus As New AdminInfo.CDevicePartStatus
    Private myEnableFunctionInfo As New AdminInfo.CEnableFunctionInfo
    ''' <summary>
    ''' EnableFunctionInfo2 is a separate field and type alongside EnableFunctionInfo; Copy and
    ''' Equals handle both.
    ''' </summary>
    Private myEnableFunctionInfo2 As New AdminInfo.CEnableFunctionInfo2
    Private myExternalCertificateInfoList As New AdminInfo.CExternalCertificateInfoList

    '------------------------------------------------------------------------------------
    'public
    '------------------------------------------------------------------------------------
    ' (get/set)
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            ' Returns the live reference, so edits through it change this object without a copy.
            Return (myStatusInfo)
        End Get
        Set(ByVal Value As CDeviceStatusInfo)
            ' Accepts Nothing, but Copy and Equals would then throw when they reach this part.
            myStatusInfo = Value
        End Set
    End Property
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return (myCounterInfo)
        End Get
        Set(ByVal Value As CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property
    Public Property StorageInf() As CStorageInf
        Get
            Return (myStorageInf)
        End Get
        Set(ByVal Value As CStorageInf)
            myStorageInf = Value
        End Set
    End Property
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return (myTbsCertificateInf)
        End Get
        Set(ByVal Value As AdminInfo.CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter uses the imported name and the setter the AdminInfo-qualified name; a property's
    ''' accessors must share one type, so both name the same class.
    ''' </summary>
    Public Property ConsumableList() As CConsumableList
        Get
            Return (myConsumableList)
        End Get
        Set(ByVal Value As AdminInfo.CConsumableList)
            myConsumableList = Value
        End Set
    End Property
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return (myDevicePartStatus)
        End Get
        Set(ByVal Value As CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return (myEnableFunctionInfo)
        End Get
        Set(ByVal Value As CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
        Get
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal Value As CEnableFunctionInfo2)
            myEnableFunctionInfo2 = Value
        End Set
    End Property
    Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
        Get
            Return (myExternalCertificateInfoList)
        End Get
        Set(ByVal Value As AdminInfo.CExternalCertificateInfoList)
            myExternalCertificateInfoList = Value
        End Set
    End Property

    ''' <summary>
    ''' Initialize the instance
    ''' </summary>
    Public Sub New()
        ' do nothing
    End Sub

    ''' <summary>
    ''' make a clone
    ''' </summary>
    ''' <returns>clone object</returns>
    Public Function Copy() As CDeviceAdminInfo
        ' The new instance's default parts are overwritten with the Copy of each part here; the
        ' depth of the clone depends on those Copy methods.
        Dim copydata As New CDeviceAdminInfo
        With copydata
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
        Return copydata
    End Function

    ''' <summary>
    ''' compares the contents of the objects.
    ''' </summary>
    ''' <param name="objInfo">source object</param>
    ''' <returns>return value# True : ==  False : !=</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing, since its parts are read without a check.
        With objInfo

            If (Me.StatusInfo.Equals(.StatusInfo) = False) Then
                Return False
            End If
            If (Me.CounterInfo.Equals(.CounterInfo) = False) Then
                Return False
            End If
            If (Me.StorageInf.Equals(.StorageInf) = False) Then
                Return False
            End If
            If (Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False) Then
                Return False
            End If
            If (Me.ConsumableList.Equals(.ConsumableList) = False) Then
                Return False
            End If
            If (Me.DevicePartStatus.Equals(.DevicePartStatus) = False) Then
                Return False
            End If
            If (Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False) Then
                Return False
            End If
            If (Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False) Then
                Return False
            End If
            If (Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False) Then
                Return False
            End If
        End With
        ' Reached only after all nine parts compared equal.
        Return True
    End Function

End Class
