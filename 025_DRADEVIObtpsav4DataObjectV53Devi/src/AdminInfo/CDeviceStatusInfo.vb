' Groups a device's printer, scanner, system, power and temporary-rescue status objects into one
' XML-serializable record in the DataObjectV53.Device.AdminInfo namespace. Copy builds a new
' record from each member's own Copy. Equals walks the same five members in the same order and
' stops at the first mismatch. Neither method checks its members for Nothing, so all five must
' stay set for either to work.
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Status

Namespace AdminInfo

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

#Region "Xml Field"
        ''' <summary>
        ''' Each field starts as a new instance, so a freshly constructed record already has all
        ''' five members. Copy and Equals depend on that; setting any property to Nothing makes both
        ''' throw when they reach that member.
        ''' </summary>
        Private myPrinterStatus As New CPrinterStatus
        Private myScannerStatus As New CScannerStatus
        Private mySystemStatus As New CSystemStatus
        Private myPowerStatus As New CPowerStatus
        Private myTemporaryRescue As New CTemporaryRescue

#End Region

#Region "Xml Property"
        Public Property PrinterStatus() As CPrinterStatus
            Set(ByVal Value As CPrinterStatus)
                myPrinterStatus = Value
            End Set
            Get
                Return myPrinterStatus
            End Get
        End Property

        Public Property ScannerStatus() As CScannerStatus
            Set(ByVal Value As CScannerStatus)
                myScannerStatus = Value
            End Set
            Get
                Return myScannerStatus
            End Get
        End Property

        Public Property SystemStatus() As CSystemStatus
            Set(ByVal Value As CSystemStatus)
                mySystemStatus = Value
            End Set
            Get
                Return mySystemStatus
            End Get
        End Property

        Public Property PowerStatus() As CPowerStatus
            Set(ByVal Value As CPowerStatus)
                myPowerStatus = Value
            End Set
            Get
                Return myPowerStatus
            End Get
        End Property

        Public Property TemporaryRescue() As CTemporaryRescue
            Set(ByVal Value As CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
            Get
                Return myTemporaryRescue
            End Get
        End Property
#End Region

        ''' <summary>
        ''' The new record receives whatever each member's Copy returns, so how deep the duplication
        ''' goes is decided by the five member types, not here.
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo

            Dim info As New CDeviceStatusInfo
            With info
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Return info
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because the With block reads its members directly. Being an
        ''' Overloads, this runs only when the argument is typed CDeviceStatusInfo; a call through
        ''' an Object reference goes to Equals(Object) instead.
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
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return False
                End If

            End With

            Return True

        End Function
    End Class

End Namespace
