' Bundles printer, scanner, system and power status objects for XmlSerializer in the
' DataObjectV5211.Device.AdminInfo namespace. Each starts as a new instance from its field
' initializer. Copy and Equals pass the four parts to their own Copy and Equals in one fixed
' order, printer first and power last.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminInfo.Status
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo")> _
Public Class CDeviceStatusInfo
#Region "Enumeration"
#End Region

#Region "メンバー定義"

#End Region

#Region "プロパティ定義"

    ' Printer Status
    Private myPrinterStatus As New CPrinterStatus
    ''' <summary>
    ''' Like the other three, this property has no access modifier and so is Public. Setting it
    ''' replaces the whole status object, and Copy and Equals later dereference it, so it must not
    ''' be left as Nothing.
    ''' </summary>
    Property PrinterStatus() As CPrinterStatus
        Get
            Return myPrinterStatus
        End Get
        Set(ByVal Value As CPrinterStatus)
            myPrinterStatus = Value
        End Set
    End Property

    ' Scanner Status
    Private myScannerStatus As New CScannerStatus
    Property ScannerStatus() As CScannerStatus
        Get
            Return myScannerStatus
        End Get
        Set(ByVal Value As CScannerStatus)
            myScannerStatus = Value
        End Set
    End Property

    ' System Status
    Private mySystemStatus As New CSystemStatus
    Property SystemStatus() As CSystemStatus
        Get
            Return mySystemStatus
        End Get
        Set(ByVal Value As CSystemStatus)
            mySystemStatus = Value
        End Set
    End Property

    ' Power Status
    Private myPowerStatus As New CPowerStatus
    Property PowerStatus() As CPowerStatus
        Get
            Return myPowerStatus
        End Get
        Set(ByVal Value As CPowerStatus)
            myPowerStatus = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "メソッド定義"

    ' メソッド
    Public Function Copy() As CDeviceStatusInfo
        ' Overwrites the new object's own starting parts with copies of this object's four parts,
        ' which must all be non-Nothing.
        Dim obj As CDeviceStatusInfo
        obj = New CDeviceStatusInfo()
        With obj
            .PrinterStatus = Me.PrinterStatus.Copy()
            .ScannerStatus = Me.ScannerStatus.Copy()
            .SystemStatus = Me.SystemStatus.Copy()
            .PowerStatus = Me.PowerStatus.Copy()
        End With
        Return obj
    End Function
    ''' <summary>
    ''' Stops at the first part that differs, starting with printer status. objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
        Dim target As CDeviceStatusInfo = CType(objInfo, CDeviceStatusInfo)
        If (Me.PrinterStatus.Equals(target.PrinterStatus) = False) Then Return False
        If (Me.ScannerStatus.Equals(target.ScannerStatus) = False) Then Return False
        If (Me.SystemStatus.Equals(target.SystemStatus) = False) Then Return False
        If (Me.PowerStatus.Equals(target.PowerStatus) = False) Then Return False
        Return True
    End Function
#End Region

End Class
End Namespace
