' Bundles the device's status snapshots for printer, scanner, system, power and temporary rescue,
' each an object from the Status namespace. Each part starts as a new instance. Copy and Equals
' delegate to each part's own Copy and Equals in declared order, so this class holds no logic of
' its own.
Imports System.Xml.Serialization

Namespace AdminInfo

    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(value As Status.CPrinterStatus)
                myPrinterStatus = value
            End Set
        End Property
        ''' <summary>
        ''' Every backing field here is created up front, so Copy and Equals can dereference each
        ''' part; setting one to Nothing makes both throw.
        ''' </summary>
        Private myPrinterStatus As New Status.CPrinterStatus


        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(value As Status.CScannerStatus)
                myScannerStatus = value
            End Set
        End Property
        Private myScannerStatus As New Status.CScannerStatus

        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(value As Status.CSystemStatus)
                mySystemStatus = value
            End Set
        End Property
        Private mySystemStatus As New Status.CSystemStatus


        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(value As Status.CPowerStatus)
                myPowerStatus = value
            End Set
        End Property
        Private myPowerStatus As New Status.CPowerStatus


        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(value As Status.CTemporaryRescue)
                myTemporaryRescue = value
            End Set
        End Property
        Private myTemporaryRescue As New Status.CTemporaryRescue

        ''' <summary>
        ''' Builds a new object whose five parts come from their own Copy calls, so no top-level
        ''' part object is shared with the original.
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo
            Dim objCopy As New CDeviceStatusInfo
            With objCopy
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Returns False at the first part whose Equals fails, from PrinterStatus to
        ''' TemporaryRescue. A null argument throws instead of returning False.
        ''' </summary>
        Public Function Equals(objInfo As CDeviceStatusInfo) As Boolean
            With objInfo
                If (Me.PrinterStatus.Equals(.PrinterStatus) = False) Then
                    Return False
                End If
                If (Me.ScannerStatus.Equals(.ScannerStatus) = False) Then
                    Return False
                End If
                If (Me.SystemStatus.Equals(.SystemStatus) = False) Then
                    Return False
                End If
                If (Me.PowerStatus.Equals(.PowerStatus) = False) Then
                    Return False
                End If
                If (Me.TemporaryRescue.Equals(.TemporaryRescue) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
