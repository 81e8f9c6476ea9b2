' Groups the device's current status: printer, scanner, system and power switch state, plus
' temporarily saved data, each a separate object created with the instance. Copy builds a deep
' copy from each part's Copy. Equals compares the five parts in order and stops at the first one
' that differs.
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.AdminInfo")> _
Public Class CDeviceStatusInfo

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)
    ''' <summary>プリンタ状態</summary>
    Private myPrinterStatus As New Status.CPrinterStatus 'CPrinterStatus(v4.DataObjectV70.Device.AdminInfo.CDeviceStatusInfo.xsd)
    ''' <summary>スキャナ状態</summary>
    Private myScannerStatus As New Status.CScannerStatus 'CScannerStatus(v4.DataObjectV70.Device.AdminInfo.CDeviceStatusInfo.xsd)
    ''' <summary>システム状態</summary>
    Private mySystemStatus As New Status.CSystemStatus 'CSystemStatus(v4.DataObjectV70.Device.AdminInfo.CDeviceStatusInfo.xsd)
    ''' <summary>電源スイッチ状態</summary>
    Private myPowerStatus As New Status.CPowerStatus 'CPowerStatus(v4.DataObjectV70.Device.AdminInfo.CDeviceStatusInfo.xsd)
    ''' <summary>一時待避データ</summary>
    Private myTemporaryRescue As New Status.CTemporaryRescue


#End Region

#Region " Access Info "

    ''' <summary>プリンタ状態</summary>
    Public Property PrinterStatus() As Status.CPrinterStatus
        Get
            ' The getters return the live objects, so changes made through them alter this
            ' instance directly.
            Return myPrinterStatus
        End Get
        Set(ByVal Value As Status.CPrinterStatus)
            myPrinterStatus = Value
        End Set
    End Property
    ''' <summary>スキャナ状態</summary>
    Public Property ScannerStatus() As Status.CScannerStatus
        Get
            Return myScannerStatus
        End Get
        Set(ByVal Value As Status.CScannerStatus)
            myScannerStatus = Value
        End Set
    End Property
    ''' <summary>システム状態</summary>
    Public Property SystemStatus() As Status.CSystemStatus
        Get
            Return mySystemStatus
        End Get
        Set(ByVal Value As Status.CSystemStatus)
            mySystemStatus = Value
        End Set
    End Property
    ''' <summary>電源スイッチ状態</summary>
    Public Property PowerStatus() As Status.CPowerStatus
        Get
            Return myPowerStatus
        End Get
        Set(ByVal Value As Status.CPowerStatus)
            myPowerStatus = Value
        End Set
    End Property
    ''' <summary>一時待避データ</summary>
    Public Property TemporaryRescue() As Status.CTemporaryRescue
        Get
            Return myTemporaryRescue
        End Get
        Set(ByVal value As Status.CTemporaryRescue)
            myTemporaryRescue = value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()

    End Sub

#End Region

#Region " Copy Equals "

    ''' <summary>
    ''' コピーを返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CDeviceStatusInfo
        Copy = New CDeviceStatusInfo
        ' Each part is copied through its own Copy and stored through the setter, so the new
        ' object owns separate parts. A part set to Nothing makes the call on it throw
        ' NullReferenceException.
        Copy.PrinterStatus = PrinterStatus.Copy
        Copy.ScannerStatus = ScannerStatus.Copy
        Copy.SystemStatus = SystemStatus.Copy
        Copy.PowerStatus = PowerStatus.Copy
        Copy.TemporaryRescue = TemporaryRescue.Copy
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
        With objInfo
            ' Each part decides its own equality. A Nothing argument throws NullReferenceException
            ' here instead of returning False.
            If Me.PrinterStatus.Equals(.PrinterStatus) = False Then Return False       'プリンタ状態
            If Me.ScannerStatus.Equals(.ScannerStatus) = False Then Return False       'スキャナ状態
            If Me.SystemStatus.Equals(.SystemStatus) = False Then Return False       'システム状態
            If Me.PowerStatus.Equals(.PowerStatus) = False Then Return False       '電源スイッチ状態
            ' The temporarily saved data is compared last, so it is checked only when the four
            ' state parts already match.
            If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then Return False       '一時待避データ状態
        End With
        ' True means every one of the five parts reported equality.
        Return True
    End Function

#End Region

End Class
End Namespace
