' Bundles nine pieces of device management data (status, internal counters, storage, TBS
' certificate, consumables, part status, two enabled-function sets and the external certificate
' list) behind read/write properties that XmlSerializer writes under the DataObjectV60.Device
' namespace. Every part starts as a default instance. Copy and Equals visit the nine parts in
' declaration order and delegate to each part's own Copy or Equals. Nothing in this class links
' one part to another, so the class only lets callers clone or compare the whole set in one call.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminInfo

''' <summary>
''' 機器管理情報データ保持クラス
''' </summary>
''' <history>
''' </history>
<XmlType(Namespace:="DataObjectV60.Device")> _
Public Class CDeviceAdminInfo

#Region " Fields "

    ''' <summary>
    ''' Each field is created with a default instance, so Copy and Equals find a value in every part
    ''' of a newly built object. The matching property can replace any of them later.
    ''' </summary>
    Private myStatusInfo As New CDeviceStatusInfo
    Private myCounterInfo As New CDeviceCounterInfo
    Private myStorageInf As New CStorageInf
    Private myTbsCertificateInf As New CTbsCertificateInf
    Private myConsumableList As New CConsumableList
    ''' <summary>
    ''' Part status is held apart from StatusInfo and is copied and compared as its own part.
    ''' </summary>
    Private myDevicePartStatus As New CDevicePartStatus
    Private myEnableFunctionInfo As New CEnableFunctionInfo
    ''' <summary>
    ''' EnableFunctionInfo2 has a different type from EnableFunctionInfo. It is copied and compared
    ''' separately, and neither is derived from the other here.
    ''' </summary>
    Private myEnableFunctionInfo2 As New CEnableFunctionInfo2
    ''' <summary>
    ''' The external certificate list is the last part in both Copy and Equals, so it is compared
    ''' only after all other parts matched.
    ''' </summary>
    Private myExternalCertificateInfoList As New CExternalCertificateInfoList
#End Region

#Region " Properties "

    ''' <summary>
    ''' 機器状態情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StatusInfo() As CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get
        Set(ByVal Value As CDeviceStatusInfo)
            ' The setter stores the value with no check; every property in this class behaves the
            ' same way, and Copy and Equals then call into whatever was stored.
            Me.myStatusInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' 機器内部カウンタ Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CounterInfo() As CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get
        Set(ByVal Value As CDeviceCounterInfo)
            Me.myCounterInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器情報の保持を行う Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StorageInf() As CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal Value As CStorageInf)
            Me.myStorageInf = Value
        End Set
    End Property

    ''' <summary>
    ''' TBS証明書情報の保持を行う Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>TBSの暗号化の制約に従う</remarks>
    Public Property TbsCertificateInf() As CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal Value As CTbsCertificateInf)
            ' Like the other setters, this stores the certificate part unchanged; any constraint
            ' on its content is left to the part itself.
            Me.myTbsCertificateInf = Value
        End Set
    End Property

    ''' <summary>
    ''' 消耗品情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConsumableList() As CConsumableList
        Get
            Return Me.myConsumableList
        End Get
        Set(ByVal Value As CConsumableList)
            Me.myConsumableList = Value
        End Set
    End Property

    ''' <summary>
    ''' 機器部品状態情報 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DevicePartStatus() As CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal Value As CDevicePartStatus)
            Me.myDevicePartStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' 機能有のインスタンスを取得する Property
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableFunctionInfo() As CEnableFunctionInfo
        Get
            Return Me.myEnableFunctionInfo
        End Get
        Set(ByVal Value As CEnableFunctionInfo)
            Me.myEnableFunctionInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' 機能有2のインスタンスを取得する Property
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
        Get
            Return Me.myEnableFunctionInfo2
        End Get
        Set(ByVal Value As CEnableFunctionInfo2)
            Me.myEnableFunctionInfo2 = Value
        End Set
    End Property

    ''' <summary>
    ''' 外部証明書情報を取得する Property
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExternalCertificateInfoList() As CExternalCertificateInfoList
        Get
            Return Me.myExternalCertificateInfoList
        End Get
        Set(ByVal Value As CExternalCertificateInfoList)
            Me.myExternalCertificateInfoList = Value
        End Set
    End Property
#End Region

#Region " Methods "

    ''' <summary>
    ''' インスタンス複製処理
    ''' </summary>
    ''' <returns>複製されたインスタンスを返す</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceAdminInfo
        ' The default parts made by the field initialisers on this new object are each overwritten
        ' below with the Copy of the matching part of this object.
        Dim aCloneData As New CDeviceAdminInfo
        With aCloneData
            '----------------------------------------------------------------------
            ' 機器状態情報 Setting
            '----------------------------------------------------------------------
            .StatusInfo = Me.StatusInfo.Copy
            '----------------------------------------------------------------------
            ' 機器内部カウンタ Setting
            '----------------------------------------------------------------------
            .CounterInfo = Me.CounterInfo.Copy
            '----------------------------------------------------------------------
            ' 機器情報の保持 Setting
            '----------------------------------------------------------------------
            .StorageInf = Me.StorageInf.Copy
            '----------------------------------------------------------------------
            ' TBS証明書情報の保持 Setting
            '----------------------------------------------------------------------
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()
            '----------------------------------------------------------------------
            ' 消耗品情報 Setting
            '----------------------------------------------------------------------
            .ConsumableList = Me.ConsumableList.Copy
            '----------------------------------------------------------------------
            ' 機器部品状態情報 Setting
            '----------------------------------------------------------------------
            .DevicePartStatus = Me.DevicePartStatus.Copy
            '----------------------------------------------------------------------
            ' 機能有情報 Setting
            '----------------------------------------------------------------------
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy
            '----------------------------------------------------------------------
            ' 機能有情報 Setting
            '----------------------------------------------------------------------
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
            '----------------------------------------------------------------------
            ' 外部証明書情報 Setting
            '----------------------------------------------------------------------
            .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()
        End With
        ' The returned object holds only what the nine part Copy calls produced.
        Return aCloneData
    End Function

    ''' <summary>
    ''' インスタンス比較処理
    ''' </summary>
    ''' <param name="objInfo">比較インスタンス</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo is not checked for Nothing, so a Nothing argument raises NullReferenceException
        ' at the first part. Parts are compared in declaration order, and the first mismatch
        ' returns False without evaluating the parts after it.
        With objInfo
            '----------------------------------------------------------------------
            ' 機器状態情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.StatusInfo.Equals(.StatusInfo)) Then
                ' Each check calls Equals on this object's part with the other object's part as
                ' the argument, so the type of the part on the left decides which comparison runs.
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機器内部カウンタ Compare
            '----------------------------------------------------------------------
            If Not (Me.CounterInfo.Equals(.CounterInfo)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機器情報の保持 Compare
            '----------------------------------------------------------------------
            If Not (Me.StorageInf.Equals(.StorageInf)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' TBS証明書情報の保持 Compare
            '----------------------------------------------------------------------
            If Not (Me.TbsCertificateInf.Equals(.TbsCertificateInf)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 消耗品情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.ConsumableList.Equals(.ConsumableList)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機器部品状態情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.DevicePartStatus.Equals(.DevicePartStatus)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機能有情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.EnableFunctionInfo.Equals(.EnableFunctionInfo)) Then
                ' The two enabled-function parts are checked one after the other; both must match
                ' for the objects to be equal.
                Return False
            End If
            '----------------------------------------------------------------------
            ' 機能有情報 Compare
            '----------------------------------------------------------------------
            If Not (Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2)) Then
                Return False
            End If
            '----------------------------------------------------------------------
            ' 外部証明書情報 Compare
            '----------------------------------------------------------------------
            If (Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList)) = False Then
                ' This check is written with = False instead of Not, but it ends the method in the
                ' same way when the certificate lists differ.
                Return False
            End If
        End With
        ' Reached only when all nine parts reported equal.
        Return True
    End Function

#End Region

End Class
