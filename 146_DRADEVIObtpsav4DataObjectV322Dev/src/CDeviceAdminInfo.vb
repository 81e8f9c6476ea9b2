Imports System.Xml.Serialization

#Region "CDeviceAdminInfo"

''' <summary>
''' Admin infoを表すクラス
''' </summary>
<XmlType(Namespace:="DataObjectV322.Device")> _
Public Class CDeviceAdminInfo

#Region "Constructor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Every child is created here so that Copy and Equals can call into it without a null
        ' check. A property later set to Nothing makes both methods throw
        ' NullReferenceException.
        StatusInfo = New AdminInfo.CDeviceStatusInfo()
        CounterInfo = New AdminInfo.CDeviceCounterInfo()
        StorageInf = New AdminInfo.CStorageInf()
        TbsCertificateInf = New AdminInfo.CTbsCertificateInf()
        ConsumableList = New AdminInfo.CConsumableList()
        DevicePartStatus = New AdminInfo.CDevicePartStatus()
        EnableFunctionInfo = New AdminInfo.CEnableFunctionInfo()
    End Sub

#End Region

#Region "Property"

    ''' <summary>Deviceの状態情報</summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo

    ''' <summary>Counter情報</summary>
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo

    ''' <summary>デバイスに搭載されている記憶装置に関する情報</summary>
    Public Property StorageInf() As AdminInfo.CStorageInf

    ''' <summary>算出されたTime Stamping Requestを操作する為のハッシュ値</summary>
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf

    ''' <summary>機器内にセットされている消耗品の一覧</summary>
    Public Property ConsumableList() As AdminInfo.CConsumableList

    ''' <summary>実装されているパーツの状況</summary>
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus

    ''' <summary>Enable Function情報</summary>
    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo

#End Region

#Region "Function"
    ''' <summary>
    ''' Copies core data.
    ''' </summary>
    ''' <returns>Copy CDeviceAdminInfo</returns>
    Function Copy() As CDeviceAdminInfo
        ' Each child is copied through its own Copy, so the result shares no child object with
        ' this instance and can be edited independently.
        Dim ret As New CDeviceAdminInfo
        With ret
            .StatusInfo = StatusInfo.Copy
            .CounterInfo = CounterInfo.Copy
            .StorageInf = StorageInf.Copy
            .TbsCertificateInf = TbsCertificateInf.Copy
            .ConsumableList = ConsumableList.Copy
            .DevicePartStatus = DevicePartStatus.Copy
            .EnableFunctionInfo = EnableFunctionInfo.Copy
        End With

        Return ret
    End Function

    ''' <summary>
    ''' Determines whether the specified object is equal to the current object.
    ''' </summary>
    ''' <param name="objInfo">The object to compare with the current object. </param>
    ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
    ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
    Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' This is Overloads rather than Overrides, so only calls typed as CDeviceAdminInfo
        ' reach it; a call through Object still compares references. Passing Nothing throws at
        ' the first member access. The first differing child returns False, so the order of
        ' the checks affects only cost.
        With objInfo
            If StatusInfo.Equals(.StatusInfo) = False Then
                Return False
            End If
            If CounterInfo.Equals(.CounterInfo) = False Then
                Return False
            End If
            If StorageInf.Equals(.StorageInf) = False Then
                Return False
            End If
            If TbsCertificateInf.Equals(.TbsCertificateInf) = False Then
                Return False
            End If
            If ConsumableList.Equals(.ConsumableList) = False Then
                Return False
            End If
            If DevicePartStatus.Equals(.DevicePartStatus) = False Then
                Return False
            End If
            If EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then
                Return False
            End If
        End With

        ' Reached only when all seven children match.
        Return True
    End Function
#End Region

End Class

#End Region
