' Gathers printer, scanner, system and power status and a CTemporaryRescue object into one object
' serialised in the XML namespace DataObjectV60.Device.AdminInfo. The constructor creates all five
' members. Copy replaces each member of a new instance with that member's own Copy. Equals
' compares members in declaration order and returns False at the first difference. The properties
' have no access keyword, so they are Public and all five are serialised.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV60.Device.AdminInfo")> Public Class CDeviceStatusInfo
        ''' <summary>
        ''' This field has no initializer; the constructor fills it and the other four. The XML
        ''' serialiser also runs that constructor before setting properties, so a status absent from
        ''' the XML stays as an empty object.
        ''' </summary>
        Private myPrinterStatus As Device.AdminInfo.Status.CPrinterStatus
        Property PrinterStatus() As Device.AdminInfo.Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As Device.AdminInfo.Status.CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        Private myScannerStatus As Device.AdminInfo.Status.CScannerStatus
        Property ScannerStatus() As Device.AdminInfo.Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As Device.AdminInfo.Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        Private mySystemStatus As Device.AdminInfo.Status.CSystemStatus
        Property SystemStatus() As Device.AdminInfo.Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As Device.AdminInfo.Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        Private myPowerStatus As Device.AdminInfo.Status.CPowerStatus
        Property PowerStatus() As Device.AdminInfo.Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As Device.AdminInfo.Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property
        ''' <summary>
        ''' This member is declared like the four status members and is handled the same way in the
        ''' constructor, Copy and Equals.
        ''' </summary>
        Private myTemporaryRescue As Device.AdminInfo.Status.CTemporaryRescue
        Property TemporaryRescue() As Device.AdminInfo.Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As Device.AdminInfo.Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property

        Public Sub New()
            myPrinterStatus = New Device.AdminInfo.Status.CPrinterStatus
            myScannerStatus = New Device.AdminInfo.Status.CScannerStatus
            mySystemStatus = New Device.AdminInfo.Status.CSystemStatus
            myPowerStatus = New Device.AdminInfo.Status.CPowerStatus
            myTemporaryRescue = New Device.AdminInfo.Status.CTemporaryRescue
        End Sub

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CDeviceStatusInfo
            ' Building the new instance creates five fresh members, which the With block at once
            ' replaces with copies.
            Dim objInfo As New CDeviceStatusInfo

            With objInfo
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With

            Return objInfo
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' objInfo must not be Nothing, since its members are read directly.
            With objInfo
                If Me.PrinterStatus.Equals(.PrinterStatus) = False Then Return False
                If Me.ScannerStatus.Equals(.ScannerStatus) = False Then Return False
                If Me.SystemStatus.Equals(.SystemStatus) = False Then Return False
                If Me.PowerStatus.Equals(.PowerStatus) = False Then Return False
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then Return False
            End With

            Return True          ' agree
        End Function

#End Region

    End Class
End Namespace
