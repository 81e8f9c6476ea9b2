' Holds a device status snapshot made of five parts: printer, scanner, system, power and a
' temporary-rescue record, each a status object exposed as a settable property for XML
' serialization. Copy builds a new holder and fills it with what each part's own Copy returns.
' Equals walks the parts in the same order, delegates to each part's Equals and stops at the first
' mismatch. Both methods call members on every part, so all five must be non-Nothing when they
' run.
Namespace AdminInfo
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

#Region "Member"
        ''' <summary>
        ''' Each part starts as a new instance, so a freshly built object can be copied or compared
        ''' at once; assigning Nothing through a setter makes Copy and Equals throw
        ''' NullReferenceException.
        ''' </summary>
        Private myPrinterStatus As New Status.CPrinterStatus
        Private myScannerStatus As New Status.CScannerStatus
        Private mySystemStatus As New Status.CSystemStatus
        Private myPowerStatus As New Status.CPowerStatus
        Private myTemporaryRescue As New Status.CTemporaryRescue
#End Region

#Region "Accessor"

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

#End Region


#Region "Method"
        Public Function Copy() As CDeviceStatusInfo
            ' The default parts created by this constructor are replaced below, so the result
            ' holds what each part's Copy returns rather than this object's references.
            Dim objNewInfo As New CDeviceStatusInfo

            With objNewInfo
                .PrinterStatus = PrinterStatus.Copy
                .ScannerStatus = ScannerStatus.Copy
                .SystemStatus = SystemStatus.Copy
                .PowerStatus = PowerStatus.Copy
                .TemporaryRescue = TemporaryRescue.Copy
            End With

            Return objNewInfo

        End Function

        ''' <summary>
        ''' This is an overload, not an override, so a call made through an Object reference still
        ''' uses reference equality. objInfo must not be Nothing, because the With block reads its
        ''' members directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            With objInfo
                If (PrinterStatus.Equals(.PrinterStatus) = False) Then
                    ' Assigning to the function name and leaving the If returns False, and only
                    ' the final Else returns True, so True means all five parts matched.
                    Equals = False
                ElseIf (ScannerStatus.Equals(.ScannerStatus) = False) Then
                    Equals = False
                ElseIf (SystemStatus.Equals(.SystemStatus) = False) Then
                    Equals = False
                ElseIf (PowerStatus.Equals(.PowerStatus) = False) Then
                    Equals = False
                ElseIf (TemporaryRescue.Equals(.TemporaryRescue) = False) Then
                    Equals = False
                Else
                    Return True
                End If
            End With
        End Function

#End Region


    End Class

End Namespace
