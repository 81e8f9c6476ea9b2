' Bundles four Status objects into one XML-serializable record and gives it deep copy and
' part-by-part equality. New creates every part, and Copy replaces each part on a new record with
' that part's own Copy. Equals checks the four parts in order and stops at the first difference,
' so all three methods must change together when a part is added.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(NameSpace:="DataObject.Device.AdminInfo")> _
Public Class CDeviceStatusInfo

#Region "Variable"
    Private myPrinterStatus As Status.CPrinterStatus
    Private myScannerStatus As Status.CScannerStatus
    Private mySystemStatus As Status.CSystemStatus
    Private myPowerStatus As Status.CPowerStatus
#End Region

#Region "Public Property"
    ' Printer status
    Public Property PrinterStatus() As Status.CPrinterStatus
        Get
            Return Me.myPrinterStatus
        End Get
        Set(ByVal Value As Status.CPrinterStatus)
            Me.myPrinterStatus = Value
        End Set
    End Property

    ' Scanner status
    Public Property ScannerStatus() As Status.CScannerStatus
        Get
            Return Me.myScannerStatus
        End Get
        Set(ByVal Value As Status.CScannerStatus)
            Me.myScannerStatus = Value
        End Set
    End Property

    ' System, HDD, option status
    Public Property SystemStatus() As Status.CSystemStatus
        Get
            Return Me.mySystemStatus
        End Get
        Set(ByVal Value As Status.CSystemStatus)
            Me.mySystemStatus = Value
        End Set
    End Property

    ' Power status
    Public Property PowerStatus() As Status.CPowerStatus
        Get
            Return Me.myPowerStatus
        End Get
        Set(ByVal Value As Status.CPowerStatus)
            Me.myPowerStatus = Value
        End Set
    End Property
#End Region

#Region "Constructor/Finalize"
    ''' <summary>
    ''' XmlSerializer calls this parameterless constructor, so properties absent from the XML keep
    ''' these fresh objects instead of Nothing.
    ''' </summary>
    Public Sub New()
        Me.myPrinterStatus = New Status.CPrinterStatus
        Me.myScannerStatus = New Status.CScannerStatus
        Me.mySystemStatus = New Status.CSystemStatus
        Me.myPowerStatus = New Status.CPowerStatus
    End Sub
#End Region

#Region "Public method"
    ''' <summary>
    ''' The result never shares a part object with Me; each slot holds whatever that part's Copy
    ''' returns.
    ''' </summary>
    Public Function Copy() As CDeviceStatusInfo
        Dim objNew As New CDeviceStatusInfo
        With objNew
            .PrinterStatus = Me.PrinterStatus.Copy
            .ScannerStatus = Me.ScannerStatus.Copy
            .SystemStatus = Me.SystemStatus.Copy
            .PowerStatus = Me.PowerStatus.Copy
        End With
        Return objNew
    End Function

    ''' <summary>
    ''' No Nothing check is made on objInfo or on either side's parts, so both records must have all
    ''' four parts set; an argument typed as Object reaches the inherited Equals, not this overload.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
        With objInfo
            If Me.PrinterStatus.Equals(.PrinterStatus) = False Then
                Return False
            End If

            If Me.ScannerStatus.Equals(.ScannerStatus) = False Then
                Return False
            End If

            If Me.SystemStatus.Equals(.SystemStatus) = False Then
                Return False
            End If

            If Me.PowerStatus.Equals(.PowerStatus) = False Then
                Return False
            End If
        End With

        Return True
    End Function

#End Region

End Class
End Namespace
