' Groups a device's administrative read-side information into one object serialized under the
' DataObjectV422.Device XML namespace: status, counters, storage, certificate, consumables, parts
' and two sets of enabled-function data. Copy and Equals visit the same eight members in the same
' order, each delegating to the member's own Copy or Equals. A property added here must be added
' to both methods, or copies and comparisons ignore it.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo

''' <summary>機器に関する情報(Admin関連)</summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device")> _
Public Class CDeviceAdminInfo

#Region "Property"

  ''' <summary>
  ''' Each backing field is created with its object, so a new instance never holds Nothing. Copy and
  ''' Equals rely on this and would throw on a member that a setter replaced with Nothing.
  ''' </summary>
  Private myStatusInfo As New CDeviceStatusInfo
  ''' <summary>センター管理上の基本情報</summary>
  Public Property StatusInfo() As CDeviceStatusInfo
    Get
      Return Me.myStatusInfo
    End Get
    Set(ByVal GetValue As CDeviceStatusInfo)
      Me.myStatusInfo = GetValue
    End Set
  End Property

  Private myCounterInfo As New CDeviceCounterInfo
  ''' <summary>機器のカウンター情報</summary>
  Public Property CounterInfo() As CDeviceCounterInfo
    Get
      Return Me.myCounterInfo
    End Get
    Set(ByVal GetValue As CDeviceCounterInfo)
      Me.myCounterInfo = GetValue
    End Set
  End Property

  Private myStorageInf As New CStorageInf
  ''' <summary>内蔵ドライブに関する情報</summary>
  Public Property StorageInf() As CStorageInf
    Get
      Return Me.myStorageInf
    End Get
    Set(ByVal GetValue As CStorageInf)
      Me.myStorageInf = GetValue
    End Set
  End Property

  Private myTbsCertificateInf As New CTbsCertificateInf
  ''' <summary>TBS証明書</summary>
  Public Property TbsCertificateInf() As CTbsCertificateInf
    Get
      Return Me.myTbsCertificateInf
    End Get
    Set(ByVal GetValue As CTbsCertificateInf)
      Me.myTbsCertificateInf = GetValue
    End Set
  End Property

  Private myConsumableList As New CConsumableList
  ''' <summary>消耗品に関する情報</summary>
  Public Property ConsumableList() As CConsumableList
    Get
      Return Me.myConsumableList
    End Get
    Set(ByVal GetValue As CConsumableList)
      Me.myConsumableList = GetValue
    End Set
  End Property

  Private myDevicePartStatus As New CDevicePartStatus
  ''' <summary>部品に関する情報</summary>
  Public Property DevicePartStatus() As CDevicePartStatus
    Get
      Return Me.myDevicePartStatus
    End Get
    Set(ByVal GetValue As CDevicePartStatus)
      Me.myDevicePartStatus = GetValue
    End Set
  End Property

  Private myEnableFunctionInfo As New CEnableFunctionInfo
  ''' <summary>機能に関する有効情報</summary>
  Public Property EnableFunctionInfo() As CEnableFunctionInfo
    Get
      Return Me.myEnableFunctionInfo
    End Get
    Set(ByVal GetValue As CEnableFunctionInfo)
      Me.myEnableFunctionInfo = GetValue
    End Set
  End Property

  ''' <summary>
  ''' Kept apart from EnableFunctionInfo and copied and compared on its own, so a difference in
  ''' either set alone makes Equals return False.
  ''' </summary>
  Private myEnableFunctionInfo2 As New CEnableFunctionInfo2
  ''' <summary>機能に関する有効情報 ※BT用</summary>
  Public Property EnableFunctionInfo2() As CEnableFunctionInfo2
    Get
      Return Me.myEnableFunctionInfo2
    End Get
    Set(ByVal GetValue As CEnableFunctionInfo2)
      Me.myEnableFunctionInfo2 = GetValue
    End Set
  End Property

#End Region

#Region "Function"

  ''' <summary>機能情報の新規作成、情報コピー</summary>
  Public Function Copy() As CDeviceAdminInfo
    ' The new instance's default members are discarded and replaced by the objects each member's
    ' Copy returns.
    Dim resultObj As New CDeviceAdminInfo

    With resultObj
      .StatusInfo = Me.StatusInfo.Copy
      .CounterInfo = Me.CounterInfo.Copy
      .StorageInf = Me.StorageInf.Copy
      .TbsCertificateInf = Me.TbsCertificateInf.Copy
      .ConsumableList = Me.ConsumableList.Copy
      .DevicePartStatus = Me.DevicePartStatus.Copy
      .EnableFunctionInfo = Me.EnableFunctionInfo.Copy
      .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
    End With

    Copy = resultObj

  End Function

  ''' <summary>構造体の中身が同じかを判定する</summary>
  Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean

    ' The argument must not be Nothing. Checks stop at the first unequal member, so later members
    ' are not compared once one differs.
    With objInfo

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

    End With

    Equals = True

  End Function

#End Region

End Class
