' Collects device status into one object of five parts: printer, scanner, system, power and
' TemporaryRescue, serialized in the XML namespace DataObjectV34.Device.AdminInfo. The constructor
' creates all five parts. Copy duplicates them through each part's own Copy. The typed Equals
' compares them one at a time through each part's Equals and stops at the first difference.
' Neither method checks for Nothing, so the argument and every part must be set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Status

Namespace AdminInfo
    <System.Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

#Region "Variable declaration"
        ''' <summary>
        ''' printer status
        ''' </summary>
        Private myPrinterStatus As CPrinterStatus

        ''' <summary>
        ''' scanner status
        ''' </summary>
        Private myScannerStatus As CScannerStatus

        ''' <summary>
        ''' system status
        ''' </summary>
        Private mySystemStatus As CSystemStatus

        ''' <summary>
        ''' power status
        ''' </summary>
        Private myPowerStatus As CPowerStatus

        ''' <summary>
        ''' temporary rescue
        ''' </summary>
        Private myTemporaryRescue As CTemporaryRescue
#End Region

#Region "public property"
        ''' <summary>
        ''' property PrinterStatus
        ''' </summary>
        Public Property PrinterStatus() As CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' property ScannerStatus
        ''' </summary>
        Public Property ScannerStatus() As CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' property SystemStatus
        ''' </summary>
        Public Property SystemStatus() As CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' property PowerStatus
        ''' </summary>
        Public Property PowerStatus() As CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' property TemporaryRescue
        ''' </summary>
        Public Property TemporaryRescue() As CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' 初期化
        ''' </summary>
        Sub New()
            ' Every part exists from construction on, and Copy and Equals depend on this. A
            ' Nothing stored through a setter causes NullReferenceException in them.
            myPrinterStatus = New CPrinterStatus
            myScannerStatus = New CScannerStatus
            mySystemStatus = New CSystemStatus
            myPowerStatus = New CPowerStatus
            myTemporaryRescue = New CTemporaryRescue
        End Sub
#End Region

#Region "public function"
        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo

            Dim objInfo As CDeviceStatusInfo = Nothing
            ' The constructor's own parts are discarded as soon as the copied parts are assigned
            ' below.
            objInfo = New CDeviceStatusInfo
            With objInfo
                ' Each part is copied by its own Copy, so the result shares no part with this
                ' instance.
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean

            ' This is Overloads, not Overrides, so Object.Equals(Object) still compares references
            ' and this overload is picked only for an argument typed CDeviceStatusInfo. A Nothing
            ' argument raises NullReferenceException.
            With objInfo
                ' Parts are compared in declaration order, and the first mismatch returns False.
                If Not Me.PrinterStatus.Equals(.PrinterStatus) Then Return False
                If Not Me.ScannerStatus.Equals(.ScannerStatus) Then Return False
                If Not Me.SystemStatus.Equals(.SystemStatus) Then Return False
                If Not Me.PowerStatus.Equals(.PowerStatus) Then Return False
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
