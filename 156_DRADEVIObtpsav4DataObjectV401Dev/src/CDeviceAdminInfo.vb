' Collects the device's administrative data into one serializable object: status, counters,
' storage, certificate, consumables, device-part status and two function-enable descriptions. Each
' of the eight parts is created when the object is built and is exposed by reference through a
' read/write property. Copy builds a new instance from each part's own Copy, and Equals compares
' the parts one by one in the same order. A new part has to be added to the fields, a property,
' Copy and Equals together, or copies and comparisons will ignore it.
Imports System.Xml.Serialization

''' <summary>
''' 管理用の設定をひとくくりにする情報です
''' </summary>
''' <remarks>This V4.2</remarks>
<XmlTypeAttribute(Namespace:="DataObjectV401.Device")> _
Public Class CDeviceAdminInfo

    '==================================================================================================
    ' nested types
    '==================================================================================================


    '==================================================================================================
    ' member variables
    '   (名前の先頭に "my" をつける、public変数では宣言せず property 経由で使用すること)
    '==================================================================================================
    Private myStatusInfo As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDeviceStatusInfo
    ''' <summary>
    ''' Like every part here, the counter data starts as a new object, so Copy and Equals never see
    ''' Nothing unless a setter stores it.
    ''' </summary>
    Private myCounterInfo As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDeviceCounterInfo
    Private myStorageInf As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CStorageInf
    Private myTbsCertificateInf As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CTbsCertificateInf
    Private myConsumableList As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CConsumableList
    Private myDevicePartStatus As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDevicePartStatus
    ''' <summary>
    ''' EnableFunctionInfo and EnableFunctionInfo2 have different types and are copied and compared
    ''' separately; both must match for Equals to return True.
    ''' </summary>
    Private myEnableFunctionInfo As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CEnableFunctionInfo
    Private myEnableFunctionInfo2 As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CEnableFunctionInfo2

    '==================================================================================================
    ' properties
    '   (member variable には直接アクセスせず property 経由で読み書きすること)
    '==================================================================================================
    ''' <summary>
    ''' 機器状態に関する情報
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Property StatusInfo() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDeviceStatusInfo
        Get
            ' Returns the live status object, not a copy; callers who need a snapshot should use
            ' Copy on the whole object.
            Return Me.myStatusInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDeviceStatusInfo)
            ' Stores the given reference as is; assigning Nothing makes a later Copy or Equals
            ' raise NullReferenceException.
            Me.myStatusInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' 機器のカウンター情報
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Property CounterInfo() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDeviceCounterInfo
        Get
            ' Returns the stored counter data by reference.
            Return Me.myCounterInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDeviceCounterInfo)
            Me.myCounterInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' 記憶装置に関する設定
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Property StorageInf() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CStorageInf
        Get
            ' Returns the stored storage settings by reference.
            Return Me.myStorageInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CStorageInf)
            Me.myStorageInf = Value
        End Set
    End Property
    ''' <summary>
    ''' 証明書情報
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Property TbsCertificateInf() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CTbsCertificateInf
        Get
            ' Returns the stored certificate data by reference.
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = Value
        End Set
    End Property
    ''' <summary>
    ''' 消費品情報
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Property ConsumableList() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CConsumableList
        Get
            ' Returns the stored consumable list by reference.
            Return Me.myConsumableList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CConsumableList)
            Me.myConsumableList = Value
        End Set
    End Property
    ''' <summary>
    ''' 装置部状態の情報
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Property DevicePartStatus() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDevicePartStatus
        Get
            ' Returns the stored device-part status by reference.
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' 機器で使用可能な機能の制限
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Property EnableFunctionInfo() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CEnableFunctionInfo
        Get
            ' Returns the first function-enable object by reference.
            Return Me.myEnableFunctionInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CEnableFunctionInfo)
            Me.myEnableFunctionInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' 機器で使用可能な機能の制限
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Property EnableFunctionInfo2() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CEnableFunctionInfo2
        Get
            ' Returns the second function-enable object by reference; it is separate from
            ' EnableFunctionInfo.
            Return Me.myEnableFunctionInfo2
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.CEnableFunctionInfo2)
            Me.myEnableFunctionInfo2 = Value
        End Set
    End Property

    '==================================================================================================
    ' methods
    '==================================================================================================
    '--------------------------------------------------------------------------------------------------
    ' constructor / destructor
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' public methods
    '--------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' クラスの内容をコピーした、新しいインスタンスを返します。
    ''' </summary>
    ''' <returns>生成したコピー</returns>
    ''' <remarks>This V4.2</remarks>
    Public Function Copy() As CDeviceAdminInfo

        Dim objInfo As CDeviceAdminInfo
        ' Starts from a fresh instance, whose eight default parts are all replaced below.
        objInfo = New CDeviceAdminInfo

        With objInfo
            ' Every part is copied through its own Copy, so how deep the result goes depends on
            ' each part's Copy; a Nothing part raises NullReferenceException.
            .StatusInfo = Me.StatusInfo.Copy
            .CounterInfo = Me.CounterInfo.Copy
            .StorageInf = Me.StorageInf.Copy
            .TbsCertificateInf = Me.TbsCertificateInf.Copy
            .ConsumableList = Me.ConsumableList.Copy
            .DevicePartStatus = Me.DevicePartStatus.Copy
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy
            ' The last assignment; after it, none of the fresh instance's default parts remain.
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
        End With

        Return objInfo
    End Function

    ''' <summary>
    ''' クラスの内容を比較します。object.Equals()をオーバーロードします。
    ''' </summary>
    ''' <remarks>This V4.2</remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean

        ' There is no Nothing check, so a Nothing argument raises NullReferenceException at the
        ' first member read.
        With objInfo
            ' Returns False at the first part that differs; all eight parts must match for True.
            If (Me.StatusInfo.Equals(.StatusInfo) = False) Then Return False
            If (Me.CounterInfo.Equals(.CounterInfo) = False) Then Return False
            If (Me.StorageInf.Equals(.StorageInf) = False) Then Return False
            If (Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False) Then Return False
            If (Me.ConsumableList.Equals(.ConsumableList) = False) Then Return False
            If (Me.DevicePartStatus.Equals(.DevicePartStatus) = False) Then Return False
            If (Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False) Then Return False
            If (Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False) Then Return False
        End With

        ' Reached only when all eight parts report equal.
        Return True
    End Function

    '--------------------------------------------------------------------------------------------------
    ' protected methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' private methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' event handlers
    '--------------------------------------------------------------------------------------------------
End Class
