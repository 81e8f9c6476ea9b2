' Combines five device status records into one XML-serializable holder. New creates each record so
' that none starts as Nothing. Copy fills a new holder with each record's Copy result, and Equals
' compares the records in the same order, returning False at the first difference. Both methods
' call the members directly and so need all five set.
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' Holds the printer, scanner, system, power and TemporaryRescue status records. The XML
    ''' namespace is fixed to DataObjectV64s.Device.AdminInfo.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo
        ''' <summary>
        ''' XmlSerializer uses the property names below as XML element names by default, so renaming
        ''' a property changes the serialized form.
        ''' </summary>
        Private myPrinterStatus As Status.CPrinterStatus
        Private myScannerStatus As Status.CScannerStatus
        Private mySystemStatus As Status.CSystemStatus
        Private myPowerStatus As Status.CPowerStatus
        Private myTemporaryRescue As Status.CTemporaryRescue

        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As Status.CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property


        Public Sub New()
            myPrinterStatus = New Status.CPrinterStatus
            ' The parentheses after CScannerStatus and CTemporaryRescue change nothing; both forms
            ' call the same parameterless constructor.
            myScannerStatus = New Status.CScannerStatus()
            mySystemStatus = New Status.CSystemStatus
            myPowerStatus = New Status.CPowerStatus
            myTemporaryRescue = New Status.CTemporaryRescue()
        End Sub
        Public Function Copy() As CDeviceStatusInfo
            ' The members from this constructor are overwritten below by copies of Me's records.
            Dim objInfo As New CDeviceStatusInfo
            With objInfo
                .PrinterStatus = PrinterStatus.Copy
                .ScannerStatus = ScannerStatus.Copy
                .SystemStatus = SystemStatus.Copy
                .PowerStatus = PowerStatus.Copy
                .TemporaryRescue = TemporaryRescue.Copy
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' objInfo must not be Nothing. Because this overloads Equals rather than overriding
            ' it, code that compares through Object, such as ArrayList.Contains, uses reference
            ' equality instead.
            With objInfo
                If Not PrinterStatus.Equals(.PrinterStatus) Then Return False
                If Not ScannerStatus.Equals(.ScannerStatus) Then Return False
                If Not SystemStatus.Equals(.SystemStatus) Then Return False
                If Not PowerStatus.Equals(.PowerStatus) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            ' Reached only after all five records compare equal.
            Return True
        End Function

    End Class
End Namespace
