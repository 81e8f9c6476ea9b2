' Groups a device's printer, scanner, system and power status objects into one XML-serializable
' record. Each part is held in a field that is created on construction, so a fresh record never
' starts with a Nothing part. Copy builds a new record from the Copy of every part. Equals
' compares the four parts in a fixed order and stops at the first one that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Status

Namespace AdminInfo

    ''' <summary>
    '''   デバイスのステータス情報を格納するクラス
    ''' </summary>
    <XmlType(Namespace := "DataObjectV23.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

        ''' <summary>
        ''' Created eagerly so a new instance already has a printer status for Copy and Equals,
        ''' which call its members with no Nothing check; the other three status fields follow the
        ''' same rule.
        ''' </summary>
        Private myPrinterStatus As New CPrinterStatus
        ''' <summary>
        ''' プリンタのステータス情報
        ''' </summary>
        Public Property PrinterStatus() As CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        Private myScannerStatus As New CScannerStatus
        ''' <summary>
        ''' スキャナのステータス情報
        ''' </summary>
        Public Property ScannerStatus() As CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        Private mySystemStatus As New CSystemStatus
        ''' <summary>
        ''' システム全般のステータス情報
        ''' </summary>
        Public Property SystemStatus() As CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        Private myPowerStatus As New CPowerStatus
        ''' <summary>
        ''' 電源系のステータス情報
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
        '''   コピーメソッド
        ''' </summary>
        ''' <returns>DeviceStatusInfo</returns>
        Public Function Copy() As CDeviceStatusInfo
            'DeviceStatusInfoのコピーを作成

            Dim cs As New CDeviceStatusInfo

            ' Each part gets the result of that part's own Copy, not the existing reference, so
            ' the new record does not hold this instance's sub-objects.
            With cs
                .PrinterStatus = Me.PrinterStatus.Copy()
                .ScannerStatus = Me.ScannerStatus.Copy()
                .SystemStatus = Me.SystemStatus.Copy()
                .PowerStatus = Me.PowerStatus.Copy()
            End With

            Copy = cs

        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        ''' <returns>True または　False</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            'オブジェクトが等しいかどうか調べる

            With objInfo
                'プリンタステータスの確認
                If Not Me.PrinterStatus.Equals(.PrinterStatus) Then Return False

                'スキャナステータスの確認
                If Not Me.ScannerStatus.Equals(.ScannerStatus) Then Return False

                'システムステータスの確認
                If Not Me.SystemStatus.Equals(.SystemStatus) Then Return False

                'パワーステータスの確認
                If Not Me.PowerStatus.Equals(.PowerStatus) Then Return False
            End With

            ' Reached only when all four parts matched. The argument must not be Nothing, because
            ' its members are read directly. This overload does not replace Object.Equals(Object),
            ' which still compares references.
            Return True

        End Function

    End Class
End Namespace
