' Gathers five device status sections into one XML-serializable object: printer, scanner, system,
' power and TemporaryRescue. The constructor creates all five. Copy and Equals go over them in
' that order, delegating to each section's own Copy and Equals. Neither method checks for Nothing,
' either on Me's sections or on the argument to Equals.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Deviceノードchildren<Status>ノード　構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo
        Inherits Object


#Region "変数"

        ''' <summary>
        ''' Each field is set by New and replaced only through its setter, which keeps the very
        ''' reference it is given rather than a copy.
        ''' </summary>
        Private myPrinterStatus As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CPrinterStatus
        Private myScannerStatus As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CScannerStatus
        Private mySystemStatus As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CSystemStatus
        Private myPowerStatus As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CPowerStatus
        Private myTemporaryRescue As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CTemporaryRescue

#End Region

#Region "プロパティ"

        Public Property PrinterStatus() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        Public Property ScannerStatus() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        Public Property SystemStatus() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        Public Property PowerStatus() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        Public Property TemporaryRescue() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Creates every section so a new instance starts with all five in place, which Copy and
        ''' Equals rely on; XmlSerializer also needs this parameterless constructor.
        ''' </summary>
        Public Sub New()
            myPrinterStatus = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CPrinterStatus
            myScannerStatus = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CScannerStatus
            mySystemStatus = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CSystemStatus
            myPowerStatus = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CPowerStatus
            myTemporaryRescue = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Status.CTemporaryRescue
        End Sub
#End Region

#Region "IEqualable/IClone"

        ''' <summary>
        ''' Builds a new instance and replaces each of its sections with the Copy of the matching
        ''' section of Me; any section of Me set to Nothing makes this throw.
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo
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

        ''' <summary>
        ''' Checks PrinterStatus, ScannerStatus, SystemStatus, PowerStatus and TemporaryRescue in
        ''' that order and stops at the first difference. For example, if only PowerStatus differs,
        ''' four section comparisons run and False is returned. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            Dim objInfoDst As CDeviceStatusInfo = objInfo
            With objInfoDst
                If Not Me.PrinterStatus.Equals(.PrinterStatus) Then
                    Return False
                ElseIf Not Me.ScannerStatus.Equals(.ScannerStatus) Then
                    Return False
                ElseIf Not Me.SystemStatus.Equals(.SystemStatus) Then
                    Return False
                ElseIf Not Me.PowerStatus.Equals(.PowerStatus) Then
                    Return False
                ElseIf Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If

            End With

            ' Every section matched.
            Return True
        End Function


#End Region


    End Class

End Namespace
