' Bundles a device's status readings into five parts, PrinterStatus, ScannerStatus, SystemStatus,
' PowerStatus and TemporaryRescue, serialized in the AdminInfo XML namespace. The constructor
' gives each part an empty instance, and Copy and Equals visit the five in the same order,
' delegating to each part's own Copy or Equals. Neither method checks for Nothing, so every part,
' and the Equals argument, must be assigned.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Status

Namespace AdminInfo
<XmlType(Namespace:="DataObjectV322.Device.AdminInfo")> _
Public Class CDeviceStatusInfo

#Region "Member"
    ''' <summary>
    ''' Each field backs one property directly; replacing one with Nothing makes Copy and Equals
    ''' throw NullReferenceException.
    ''' </summary>
    Private myPrinterStatus As CPrinterStatus
    Private myScannerStatus As CScannerStatus
    Private mySystemStatus As CSystemStatus
    Private myPowerStatus As CPowerStatus
    Private myTemporaryRescue As CTemporaryRescue
#End Region

    ''' <summary>
    ''' Building every part here lets a new instance be copied, compared or serialized before any
    ''' property is set.
    ''' </summary>
    Public Sub New()
        myPrinterStatus = New CPrinterStatus()
        myScannerStatus = New CScannerStatus()
        mySystemStatus = New CSystemStatus()
        myPowerStatus = New CPowerStatus()
        myTemporaryRescue = New CTemporaryRescue()
    End Sub

#Region "Property"

    Public Property PrinterStatus() As CPrinterStatus
        Get
            Return myPrinterStatus
        End Get
        Set(ByVal Value As CPrinterStatus)
            myPrinterStatus = Value
        End Set
    End Property

    Public Property ScannerStatus() As CScannerStatus
        Get
            Return myScannerStatus
        End Get
        Set(ByVal Value As CScannerStatus)
            myScannerStatus = Value
        End Set
    End Property

    Public Property SystemStatus() As CSystemStatus
        Get
            Return mySystemStatus
        End Get
        Set(ByVal Value As CSystemStatus)
            mySystemStatus = Value
        End Set
    End Property

    Public Property PowerStatus() As CPowerStatus
        Get
            Return myPowerStatus
        End Get
        Set(ByVal Value As CPowerStatus)
            myPowerStatus = Value
        End Set
    End Property

    Public Property TemporaryRescue() As CTemporaryRescue
        Get
            Return myTemporaryRescue
        End Get
        Set(ByVal Value As CTemporaryRescue)
            myTemporaryRescue = Value
        End Set
    End Property
#End Region


    Public Function Copy() As CDeviceStatusInfo
        ' The copy keeps no part of this object; each slot gets the result of that part's Copy.
        Dim obj As CDeviceStatusInfo = New CDeviceStatusInfo()
        With obj
            .PrinterStatus = PrinterStatus.Copy()
            .ScannerStatus = ScannerStatus.Copy()
            .SystemStatus = SystemStatus.Copy()
            .PowerStatus = PowerStatus.Copy()
            .TemporaryRescue = TemporaryRescue.Copy()
        End With
        Return obj
    End Function

    ''' <summary>
    ''' Overloads adds this typed version beside Object.Equals, so hashing and list searches still
    ''' compare references.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
        With objInfo
            ' The first differing part returns False; later parts are skipped.
            If Not PrinterStatus.Equals(.PrinterStatus) Then
                Return False
            End If
            If Not ScannerStatus.Equals(.ScannerStatus) Then
                Return False
            End If
            If Not SystemStatus.Equals(.SystemStatus) Then
                Return False
            End If
            If Not PowerStatus.Equals(.PowerStatus) Then
                Return False
            End If
            ' TemporaryRescue is checked last, so Return True is reached only after all five parts
            ' compare equal.
            If Not TemporaryRescue.Equals(.TemporaryRescue) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
