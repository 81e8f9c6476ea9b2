' Groups the device's administrative information into one object: status, counters, storage, TBS
' certificate, consumables, part status, the two enable-function tables and the external
' certificate list. The constructor gives every part a new instance. Copy replaces each part with
' what that part's own Copy returns. Equals compares the parts in a fixed order, so both Copy and
' Equals expect no part to have been set to Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo

''' <summary>
''' 管理情報クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device")> _
Public Class CDeviceAdminInfo

#Region "プロパティー"

    ''' <summary>
    ''' ステータス情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property StatusInfo As CDeviceStatusInfo

    ''' <summary>
    ''' カウンター情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CounterInfo As CDeviceCounterInfo

    ''' <summary>
    ''' ストレージ情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property StorageInf As CStorageInf

    ''' <summary>
    ''' TBS証明書情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TbsCertificateInf As CTbsCertificateInf

    ''' <summary>
    ''' 消耗品情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ConsumableList As CConsumableList

    ''' <summary>
    ''' 部品情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DevicePartStatus As CDevicePartStatus

    ''' <summary>
    ''' Enable Function Table information
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EnableFunctionInfo As CEnableFunctionInfo

    ''' <summary>
    ''' Enable Function Table information 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EnableFunctionInfo2 As CEnableFunctionInfo2

    ''' <summary>
    ''' 外部証明書情報リスト
    ''' </summary>
    Public Property ExternalCertificateInfoList As CExternalCertificateInfoList

#End Region

#Region "Constructor"

    ''' <summary>
    ''' デフォルトのコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' XmlSerializer runs this constructor before reading, so any part absent from the XML
        ' keeps the new instance made here instead of being Nothing.
        Me.StatusInfo = New CDeviceStatusInfo
        Me.CounterInfo = New CDeviceCounterInfo
        Me.StorageInf = New CStorageInf
        Me.TbsCertificateInf = New CTbsCertificateInf
        Me.ConsumableList = New CConsumableList
        Me.DevicePartStatus = New CDevicePartStatus
        Me.EnableFunctionInfo = New CEnableFunctionInfo
        Me.EnableFunctionInfo2 = New CEnableFunctionInfo2
        Me.ExternalCertificateInfoList = New CExternalCertificateInfoList
    End Sub
#End Region

#Region "方法"

#Region "Copy"
    ''' <summary>コピーします</summary>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceAdminInfo
        ' Starts from a fresh instance whose default parts are all overwritten below. None of this
        ' instance's objects is assigned directly; only what each Copy returns is stored.
        Dim objInfo As New CDeviceAdminInfo

        objInfo.StatusInfo = Me.StatusInfo.Copy()
        objInfo.CounterInfo = Me.CounterInfo.Copy()
        objInfo.StorageInf = Me.StorageInf.Copy()
        objInfo.TbsCertificateInf = Me.TbsCertificateInf.Copy()
        objInfo.ConsumableList = Me.ConsumableList.Copy()
        objInfo.DevicePartStatus = Me.DevicePartStatus.Copy()
        objInfo.EnableFunctionInfo = Me.EnableFunctionInfo.Copy
        objInfo.EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy
        objInfo.ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()

        Return objInfo
    End Function
#End Region

#Region "Equals"
    ''' <summary>同等であるかを返します</summary>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        Dim objResult As Boolean

        ' objInfo must not be Nothing. The parts are tested in the order listed, the first
        ' mismatch returns False, and True needs all nine to match.
        With objInfo
            If Me.StatusInfo.Equals(.StatusInfo) = False Then
                objResult = False
            ElseIf Me.CounterInfo.Equals(.CounterInfo) = False Then
                objResult = False
            ElseIf Me.StorageInf.Equals(.StorageInf) = False Then
                objResult = False
            ElseIf Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False Then
                objResult = False
            ElseIf Me.ConsumableList.Equals(.ConsumableList) = False Then
                objResult = False
            ElseIf Me.DevicePartStatus.Equals(.DevicePartStatus) = False Then
                objResult = False
            ElseIf Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then
                objResult = False
            ElseIf Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then
                objResult = False
            ElseIf Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False Then
                objResult = False
            Else
                objResult = True
            End If
        End With

        Return objResult
    End Function
#End Region

#End Region


End Class
