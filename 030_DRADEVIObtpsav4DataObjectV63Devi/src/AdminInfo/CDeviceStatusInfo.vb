' Groups a device's status data: printer, scanner, system and power status plus a temporary-rescue
' object. XmlSerializer writes it in the XML namespace DataObjectV63.Device.AdminInfo. Each member
' starts as a new object with its own Copy and Equals, and this class passes calls on to them in
' declaration order. Copy builds an instance from member copies, and Equals stops at the first
' member that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Status

Namespace AdminInfo
	''' <summary>
	''' 機器個別ステータス情報クラス。
	''' </summary>
	''' <remarks>機器個別の情報を取り扱う</remarks>
	<XmlType(Namespace:="DataObjectV63.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

        ''' <summary>
        ''' プリンタ状態情報
        ''' </summary>
        Private myPrinterStatus As New CPrinterStatus
        ''' <summary>
        ''' Copy and Equals call into this and each other member without a Nothing check. Setting
        ''' any of them to Nothing makes those calls fail.
        ''' </summary>
        Public Property PrinterStatus() As CPrinterStatus
            Get
                Return Me.myPrinterStatus
            End Get
            Set(ByVal value As CPrinterStatus)
                Me.myPrinterStatus = value
            End Set
        End Property

        ''' <summary>
        ''' スキャナ状態情報
        ''' </summary>
        Private myScannerStatus As New CScannerStatus
        Public Property ScannerStatus() As CScannerStatus
            Get
                Return Me.myScannerStatus
            End Get
            Set(ByVal value As CScannerStatus)
                Me.myScannerStatus = value
            End Set
        End Property

        ''' <summary>
        ''' システム状態情報
        ''' </summary>
        Private mySystemStatus As New CSystemStatus
        Public Property SystemStatus() As CSystemStatus
            Get
                Return Me.mySystemStatus
            End Get
            Set(ByVal value As CSystemStatus)
                Me.mySystemStatus = value
            End Set
        End Property

        ''' <summary>
        ''' パワー状態情報
        ''' </summary>
        Private myPowerStatus As New CPowerStatus
        Public Property PowerStatus() As CPowerStatus
            Get
                Return Me.myPowerStatus
            End Get
            Set(ByVal value As CPowerStatus)
                Me.myPowerStatus = value
            End Set
        End Property

        ''' <summary>
        ''' 一時救済状態
        ''' </summary>
        Private myTemporaryRescue As New CTemporaryRescue
        ''' <summary>
        ''' This is the last member copied and compared. Its Equals runs only after the four status
        ''' objects before it have all matched.
        ''' </summary>
        Public Property TemporaryRescue() As CTemporaryRescue
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal value As CTemporaryRescue)
                Me.myTemporaryRescue = value
            End Set
        End Property

        ''' <summary>
        ''' コピー関数。
        ''' </summary>
        ''' <returns>インスタンスコピー</returns>
        Public Function Copy() As CDeviceStatusInfo
            ' Each assignment replaces the default member created by objInfo's initializers with a
            ' copy of this instance's member. The copy's members come from each type's own Copy.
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
        ''' 等価関数。
        ''' </summary>
        ''' <param name="objInfo">比較インスタンス</param>
        ''' <returns>True:等価、False:非等価</returns>
        Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' objInfo must be non-Nothing. For example, if the printer status objects differ, the
            ' method returns False without comparing the scanner, system, power or rescue members.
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
            Return True
        End Function
    End Class
End Namespace
