' Groups five parts under one XML type in the namespace DataObjectV66.Device.AdminInfo:
' PrinterStatus, ScannerStatus, SystemStatus, PowerStatus and TemporaryRescue. The constructor
' creates each part. Copy fills a new instance with each part's own Copy, and Equals asks the
' parts in declaration order, stopping at the first that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Status

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo


#Region "variables"

        ''' <summary>
        ''' The constructor creates all five parts. Copy, and Equals on this instance, use them
        ''' without a null check, so a part set to Nothing makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myPrinterStatus As CPrinterStatus
        Private myScannerStatus As CScannerStatus
        Private mySystemStatus As CSystemStatus
        Private myPowerStatus As CPowerStatus
        Private myTemporaryRescue As CTemporaryRescue

#End Region

#Region " Properties "


        Public Property PrinterStatus() As CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(Value As CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property
        Public Property ScannerStatus() As CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(Value As CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        Public Property SystemStatus() As CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(Value As CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property
        Public Property PowerStatus() As CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(Value As CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property
        Public Property TemporaryRescue() As CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(Value As CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region "public function"

        Public Sub New()
            MyBase.New()

            myPrinterStatus = New CPrinterStatus()
            myScannerStatus = New CScannerStatus()
            mySystemStatus = New CSystemStatus()
            myPowerStatus = New CPowerStatus()
            myTemporaryRescue = New CTemporaryRescue()

        End Sub

        ''' <summary>
        ''' When a part is added, list it here, in the constructor and in Equals, or copies will
        ''' hold the constructor's fresh part.
        ''' </summary>
        Public Function Copy() As CDeviceStatusInfo
            Dim objInfo As New CDeviceStatusInfo()
            With objInfo
                .PrinterStatus = Me.PrinterStatus.Copy()
                .ScannerStatus = Me.ScannerStatus.Copy()
                .SystemStatus = Me.SystemStatus.Copy()
                .PowerStatus = Me.PowerStatus.Copy()
                .TemporaryRescue = Me.TemporaryRescue.Copy()
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Only for arguments typed CDeviceStatusInfo. A Nothing objInfo throws at the first
        ''' property read. Each check calls this instance's part with the other's part as argument.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo _
                                         ) As Boolean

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

#End Region

    End Class
End Namespace
