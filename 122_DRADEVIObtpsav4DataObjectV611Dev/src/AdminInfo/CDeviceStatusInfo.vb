' Aggregates five status sub-objects of a device into one serializable object in the
' DataObjectV611.Device.AdminInfo XML namespace. Each member starts as a new instance. Copy builds
' a new aggregate from each member's Copy, and Equals compares the members in a fixed order,
' returning False at the first difference. New members have to be added to both methods to take
' part in copying and comparing.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminInfo.Status

Namespace AdminInfo

    <XmlType(Namespace:="DataObjectV611.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

        ' <DeviceStatusInfo>

        Private myPrinterStatus As New CPrinterStatus
        ''' <summary>
        ''' The empty public constructor lets XmlSerializer create instances, and these field
        ''' initializers then supply every member, so none starts as Nothing.
        ''' </summary>
        Private myScannerStatus As New CScannerStatus
        Private mySystemStatus As New CSystemStatus
        Private myPowerStatus As New CPowerStatus
        Private myTemporaryRescue As New CTemporaryRescue


        Public Property PrinterStatus() As CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal value As CPrinterStatus)
                myPrinterStatus = value
            End Set
        End Property

        Public Property ScannerStatus() As CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal value As CScannerStatus)
                myScannerStatus = value
            End Set
        End Property

        Public Property SystemStatus() As CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal value As CSystemStatus)
                mySystemStatus = value
            End Set
        End Property
        Public Property PowerStatus() As CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal value As CPowerStatus)
                myPowerStatus = value
            End Set
        End Property

        Public Property TemporaryRescue() As CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As CTemporaryRescue)
                myTemporaryRescue = value
            End Set
        End Property

        '********************************************************************************
        '処理概要： 初期化
        '引数：
        'パラメータ: 
        '戻り値：
        '備考： 
        '********************************************************************************
        Public Sub New()
        End Sub

        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CDeviceStatusInfo  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CDeviceStatusInfo
            ' Each member is replaced by the result of its own Copy rather than shared by
            ' reference.
            Dim ret As New CDeviceStatusInfo

            With ret
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With

            Return ret
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Each member is compared through its own Equals, from
        ''' PrinterStatus to TemporaryRescue, and the first mismatch returns False.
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

            ' Reached only when all five members matched.
            Return True
        End Function
        ' </DeviceStatusInfo>

    End Class
End Namespace
