Option Explicit On
Option Strict On

Imports System
Imports System.Xml
Imports System.Xml.Serialization

#Region "CDeviceAdminInfo"
''' <summary>
''' 機器情報(機器運用系情報/機器管理系情報,機器情報4,機器情報4,機器情報4,機器情報4,機器情報4,機器情報4)
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device")> _
Public Class CDeviceAdminInfo
    ''' <summary>
    ''' Each field must be non-Nothing when Copy or Equals runs, since both call into every part
    ''' directly. The constructor guarantees this until a setter is given Nothing.
    ''' </summary>
    Private myStatusInfo As AdminInfo.CDeviceStatusInfo
    Private myCounterInfo As AdminInfo.CDeviceCounterInfo
    Private myStorageInf As AdminInfo.CStorageInf
    Private myTbsCertificateInf As AdminInfo.CTbsCertificateInf
    Private myConsumableList As AdminInfo.CConsumableList
    Private myDevicePartStatus As AdminInfo.CDevicePartStatus
    Private myEnableFunctionInfo As AdminInfo.CEnableFunctionInfo
    Private myEnableFunctionInfo2 As AdminInfo.CEnableFunctionInfo2
    Private myExternalCertificateInfoList As AdminInfo.CExternalCertificateInfoList
    ''' <summary>
    ''' アカウント[管理-機器情報]ノードの一部[機器運用系情報]
    ''' </summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
            Me.myStatusInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[管理-機器情報]ノードの一部[機器管理系情報]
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
    ''' アカウント[管理-機器情報]ノードの一部[記憶部情報]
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
    ''' アカウント[管理-機器情報]ノードの一部[TBS証明書]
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
    ''' アカウント[管理-機器情報]ノードの一部[消耗品交換情報]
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
    ''' アカウント[管理-機器情報]ノードの一部[機器能力]
    ''' </summary>
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal Value As AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[管理-機器情報]ノードの一部[使用許可機能]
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
    ''' EnableFunctionInfo2 is held, constructed, copied and compared exactly like
    ''' EnableFunctionInfo, but as a separate field of a different type.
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
    ''' アカウント[管理-機器情報]ノードの一部[外部証明書]
    ''' </summary>
    Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
        Get
            Return Me.myExternalCertificateInfoList
        End Get
        Set(ByVal Value As AdminInfo.CExternalCertificateInfoList)
            ' Setters store the given value unchecked. Members absent from deserialized XML keep
            ' the empty instance made in the constructor.
            Me.myExternalCertificateInfoList = Value
        End Set
    End Property
    ''' <summary>
    ''' create instance
    ''' </summary>
    Public Sub New()
        ' Creating fresh empty parts also satisfies XmlSerializer's need for a public
        ' parameterless constructor.
        Me.myStatusInfo = New AdminInfo.CDeviceStatusInfo()
        Me.myCounterInfo = New AdminInfo.CDeviceCounterInfo()
        Me.myStorageInf = New AdminInfo.CStorageInf()
        Me.myTbsCertificateInf = New AdminInfo.CTbsCertificateInf()
        Me.myConsumableList = New AdminInfo.CConsumableList()
        Me.myDevicePartStatus = New AdminInfo.CDevicePartStatus()
        Me.myEnableFunctionInfo = New AdminInfo.CEnableFunctionInfo()
        Me.myEnableFunctionInfo2 = New AdminInfo.CEnableFunctionInfo2()
        Me.myExternalCertificateInfoList = New AdminInfo.CExternalCertificateInfoList()
    End Sub

    ''' <summary>
    ''' create copy of instance
    ''' </summary>
    ''' <returns>copy of instance data</returns>
    Public Overloads Function Copy() As CDeviceAdminInfo
        ' The nine empty parts from New are discarded as the With block assigns copies of this
        ' object's parts. How independent the result is depends on each part's Copy.
        Dim dstCopy As New CDeviceAdminInfo()

        With dstCopy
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

        ' Assigning to the function name sets the return value to dstCopy.
        Copy = dstCopy
    End Function
    ''' <summary>
    ''' compare data
    ''' </summary>
    ''' <param name="objInfo">object to compare</param>
    ''' <returns>True:data is match.<br/>
    ''' False:data is not match.</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing, since every dotted access goes through it. A call with an
        ' Object-typed argument binds to the inherited Object.Equals, which compares references,
        ' instead of this overload.
        With objInfo
            ' The comparison short-circuits: the first part whose Equals reports a difference
            ' returns False, and the remaining parts are not compared.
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
            ' The second enable-function object takes part in equality just like the first, so two
            ' instances that differ only there are unequal.
            If (Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False) Then
                Return False
            End If
            If (Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False) Then
                Return False
            End If
        End With
        ' This line is reached only when all nine parts matched.
        Return True
    End Function
End Class
#End Region
