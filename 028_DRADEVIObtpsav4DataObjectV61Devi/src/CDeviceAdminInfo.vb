' Groups the device's administrator-side information as nine child objects under the
' DataObjectV61.Device XML namespace: status, counters, storage, the TBS certificate, consumables,
' part status, two forms of function customization and external certificates. Copy builds a new
' instance from each child's Copy. Equals compares child by child in declaration order and stops
' at the first difference. The two function-customization properties are separate objects: their
' remarks tie the first to getting information and the second to settings, and both take part in
' Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo

''' <summary>
''' 本体管理者/サービスマンの設定を除いた 装置の設定情報を表す
''' </summary>
''' <remarks>日本語は改行コード 0x0A</remarks>
<XmlType(Namespace:="DataObjectV61.Device")> _
Public Class CDeviceAdminInfo

    ''' <summary>
    ''' Every child starts as a new instance, and Copy and Equals rely on this because they call
    ''' methods on each child without a Nothing check. XmlSerializer creates the object through its
    ''' parameterless constructor, so a child whose element is absent from the XML keeps this
    ''' default.
    ''' </summary>
    Private myStatusInfo As New CDeviceStatusInfo
    ''' <summary>デバイスステータス</summary>
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal value As CDeviceStatusInfo)
            myStatusInfo = value
        End Set
    End Property

    Private myCounterInfo As New CDeviceCounterInfo
    ''' <summary>デバイスカウンタ</summary>
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal value As CDeviceCounterInfo)
            myCounterInfo = value
        End Set
    End Property

    Private myStorageInf As New CStorageInf
    ''' <summary>デバイス・SDの記憶領域情報[FR1,FR2]</summary>
    Public Property StorageInf() As CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal value As CStorageInf)
            myStorageInf = value
        End Set
    End Property

    Private myTbsCertificateInf As New CTbsCertificateInf
    ''' <summary>TBS証明書の情報[FR1,FR2]</summary>
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal value As CTbsCertificateInf)
            myTbsCertificateInf = value
        End Set
    End Property

    Private myConsumableList As New CConsumableList
    ''' <summary>消耗品情報の配列[FR1,FR2]</summary>
    Public Property ConsumableList() As CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal value As CConsumableList)
            myConsumableList = value
        End Set
    End Property

    Private myDevicePartStatus As New CDevicePartStatus
    ''' <summary>各部品の状態[FR1,FR2]</summary>
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal value As CDevicePartStatus)
            myDevicePartStatus = value
        End Set
    End Property

    ''' <summary>
    ''' This object is kept apart from EnableFunctionInfo2 below. Updating one does not update the
    ''' other, and a difference in either makes Equals return False.
    ''' </summary>
    Private myEnableFunctionInfo As New CEnableFunctionInfo
    ''' <summary>機能カスタマイズ情報[FR1,FR2]</summary>
    ''' <remarks>
    ''' Info取得のために使用します。
    ''' Settingの情報として下のプロパティを使用してください。
    ''' </remarks>
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal value As CEnableFunctionInfo)
            myEnableFunctionInfo = value
        End Set
    End Property

    Private myEnableFunctionInfo2 As New CEnableFunctionInfo2
    ''' <summary>機能カスタマイズ情報2[FR1,FR2]</summary>
    ''' <remarks>
    ''' Setting取得のために使用します。
    ''' Infoの情報として上のプロパティを使用してください。
    ''' </remarks>
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
        Get
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal value As CEnableFunctionInfo2)
            myEnableFunctionInfo2 = value
        End Set
    End Property

    Private myExternalCertificateInfoList As New CExternalCertificateInfoList
    ''' <summary>外部証明書の情報[FR1,FR2]</summary>
    Public Property ExternalCertificateInfoList() As CExternalCertificateInfoList
        Get
            Return myExternalCertificateInfoList
        End Get
        Set(ByVal value As CExternalCertificateInfoList)
            myExternalCertificateInfoList = value
        End Set
    End Property

    ''' <summary>
    ''' コピーを生成するコンストラクタ
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        ' Each property of the result gets the value returned by the source child's Copy rather
        ' than the source child itself. A child that was set to Nothing makes this throw.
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

    ''' <summary>
    ''' 等価比較メソッド
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing. The children are checked in declaration order, and the
        ' first mismatch returns False. Because this method overloads rather than overrides
        ' Object.Equals, only calls with a CDeviceAdminInfo-typed argument reach it.
        With objInfo
            If Me.StatusInfo.Equals(.StatusInfo) = False Then
                Return False
            End If
            If Me.CounterInfo.Equals(.CounterInfo) = False Then
                Return False
            End If
            If Me.StorageInf.Equals(.StorageInf) = False Then
                Return False
            End If
            If Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False Then
                Return False
            End If
            If Me.ConsumableList.Equals(.ConsumableList) = False Then
                Return False
            End If
            If Me.DevicePartStatus.Equals(.DevicePartStatus) = False Then
                Return False
            End If
            If Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then
                Return False
            End If
            If Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then
                Return False
            End If
            ' ExternalCertificateInfoList is compared last, so it is consulted only when all eight
            ' earlier children match.
            If Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False Then
                Return False
            End If
        End With

        Return True
    End Function

End Class
