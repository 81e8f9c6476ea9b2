' Bundles five status objects of a device (printer, scanner, system, power and temporary rescue)
' for XML serialization in the DataObjectV67.Device.AdminInfo namespace. Each is created with the
' instance and exposed as the live object, not a copy. Copy clones and Equals compares them one by
' one in that order, each through the member's own method.
Namespace AdminInfo
    ''' <summary>
    ''' DeviceStatusInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV67.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

#Region "fields"
        ''' <summary>
        ''' Created with every instance, including the one made inside Copy and any made during
        ''' deserialization, so Copy and Equals can call into every member.
        ''' </summary>
        Private myPrinterStatus As New Status.CPrinterStatus
        Private myScannerStatus As New Status.CScannerStatus
        Private mySystemStatus As New Status.CSystemStatus
        Private myPowerStatus As New Status.CPowerStatus
        Private myTemporaryRescue As New Status.CTemporaryRescue
#End Region

#Region "property"

        ''' <summary>
        ''' PrinterStatus
        ''' </summary>
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As Status.CPrinterStatus)
                ' A setter swaps in a different object. Copy and Equals need each property to hold
                ' a non-null object.
                myPrinterStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' ScannerStatus
        ''' </summary>
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' SystemStatus
        ''' </summary>
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' 'PowerStatus
        ''' </summary>
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' TemporaryRescue
        ''' </summary>
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property


#End Region

#Region "Methods"
        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo
            ' The new instance's default members are overwritten below with copies taken through
            ' each member's Copy method.
            Dim CopydeviceStatusInfoObj As New CDeviceStatusInfo
            With CopydeviceStatusInfoObj
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Return CopydeviceStatusInfoObj
        End Function

        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' objInfo must not be Nothing. The first differing member returns False, and True
            ' requires all five members to compare equal.
            With objInfo
                If Not Me.PrinterStatus.Equals(.PrinterStatus) Then
                    Return False
                End If
                If Not Me.ScannerStatus.Equals(.ScannerStatus) Then
                    Return False
                End If
                If Not Me.SystemStatus.Equals(.SystemStatus) Then
                    Return False
                End If
                If Not Me.PowerStatus.Equals(.PowerStatus) Then
                    Return False
                End If
                ' TemporaryRescue is the last member compared, after the printer, scanner, system
                ' and power statuses.
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
