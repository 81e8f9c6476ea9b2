' Gathers a device's administrative state for XML serialization: status, counters, storage, a
' tamper-evidence certificate, consumables, device part status, two separate function-enable
' records and an external certificate list. Each member starts as its own new instance, so a
' freshly constructed object has no empty member, including one created by XmlSerializer. An
' element absent from the XML leaves that default in place. Copy and Equals cover the nine members
' in one order, handing each to its own Copy or Equals. A member added to the class later has to
' be added to both methods, or copies and comparisons will silently ignore it.
Imports System.Xml.Serialization
''' <summary>
''' Serialized elements of this type are qualified with the DataObjectV62.Device XML namespace, and
''' the XML being read has to use the same namespace.
''' </summary>
<XmlType(Namespace:="DataObjectV62.Device")> _
Public Class CDeviceAdminInfo
    ''' <summary>
    ''' ステータス情報
    ''' </summary>
    Private myStatusInfo As New AdminInfo.CDeviceStatusInfo
    ''' <summary>
    ''' ステータス情報プロパティ
    ''' </summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
            myStatusInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタ情報
    ''' </summary>
    Private myCounterInfo As New AdminInfo.CDeviceCounterInfo
    ''' <summary>
    ''' カウンタ情報プロパティ
    ''' </summary>
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' ストレージ情報
    ''' </summary>
    Private myStorageInf As New AdminInfo.CStorageInf
    ''' <summary>
    ''' ストレージ情報プロパティ
    ''' </summary>
    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal Value As AdminInfo.CStorageInf)
            myStorageInf = Value
        End Set
    End Property

    ''' <summary>
    ''' タンパーエビデンス証明情報
    ''' </summary>
    Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf
    ''' <summary>
    ''' タンパーエビデンス証明情報プロパティ
    ''' </summary>
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal value As AdminInfo.CTbsCertificateInf)
            myTbsCertificateInf = value
        End Set
    End Property

    ''' <summary>
    ''' 消耗品情報
    ''' </summary>
    Private myConsumableList As New AdminInfo.CConsumableList
    ''' <summary>
    ''' 消耗品リストプロパティ
    ''' </summary>
    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal Value As AdminInfo.CConsumableList)
            myConsumableList = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイス部装置状態
    ''' </summary>
    Private myDevicePartStatus As New AdminInfo.CDevicePartStatus
    ''' <summary>
    ''' デバイス部装置状態プロパティ
    ''' </summary>
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal Value As AdminInfo.CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' 機能有効状態情報
    ''' </summary>
    Private myEnableFunctionInfo As New AdminInfo.CEnableFunctionInfo
    ''' <summary>
    ''' 機能有効状態情報プロパティ
    ''' </summary>
    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Get
            Return myEnableFunctionInfo
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo)
            myEnableFunctionInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' 機能有効状態情報２
    ''' </summary>
    Private myEnableFunctionInfo2 As New AdminInfo.CEnableFunctionInfo2
    ''' <summary>
    ''' 機能有効状態情報プロパティ２
    ''' </summary>
    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2
        Get
            ' EnableFunctionInfo2 is a separate type held alongside EnableFunctionInfo, and Copy
            ' and Equals treat the two independently.
            Return myEnableFunctionInfo2
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo2)
            myEnableFunctionInfo2 = Value
        End Set
    End Property
    ''' <summary>
    ''' 証明書ステイタスリスト
    ''' </summary>
    Private myExternalCertificateInfoList As New AdminInfo.CExternalCertificateInfoList
    ''' <summary>
    ''' 証明書ステイタスリストプロパティ
    ''' </summary>
    Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
        Get
            Return myExternalCertificateInfoList
        End Get
        Set(ByVal Value As AdminInfo.CExternalCertificateInfoList)
            myExternalCertificateInfoList = Value
        End Set
    End Property


    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーされたCDeviceAdminInfoオブジェクト</returns>
    Public Function Copy() As CDeviceAdminInfo
        '新しいインスタンスを作成する
        Dim myObj As New CDeviceAdminInfo
        With myObj
            ' Copy written without parentheses is the same method call as Copy(). Each result
            ' replaces the default member created by New CDeviceAdminInfo. A member left out of
            ' this block would stay at that default instead of following the source. A Nothing
            ' member makes its own Copy call throw.
            .StatusInfo = Me.StatusInfo.Copy
            .CounterInfo = Me.CounterInfo.Copy
            .StorageInf = Me.StorageInf.Copy
            .TbsCertificateInf = Me.TbsCertificateInf.Copy
            .ConsumableList = Me.ConsumableList.Copy
            .DevicePartStatus = Me.DevicePartStatus.Copy
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy()
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
            .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()
        End With
        Return myObj
    End Function

    ''' <summary>
    ''' 全てのパラメータ情報が一致するか確認する
    ''' </summary>
    ''' <param name="objInfo">デバイス管理情報</param>
    ''' <returns>True：一致　False：不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        With objInfo
            ' objInfo must not be Nothing, since the With block reads its members directly. The
            ' first member found unequal ends the comparison with False, and later members are not
            ' checked.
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
            If Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False Then
                Return False
            End If
        End With
        ' Reached only when all nine members matched. This overload takes a CDeviceAdminInfo, so
        ' it does not replace Object.Equals, and calls made through an Object reference keep the
        ' inherited reference comparison.
        Return True
    End Function
End Class
