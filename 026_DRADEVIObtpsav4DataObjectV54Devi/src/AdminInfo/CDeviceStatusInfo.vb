' Groups device status into five parts: printer, scanner, system, power and temporary-rescue
' status, serialized in the DataObjectV54.Device.AdminInfo namespace. Field initializers create
' all five parts up front. Copy clones each part through its own Copy. Equals compares the parts
' in the order printer, scanner, system, power, temporary rescue and returns False at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' デバイス状態情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo


        ''' <summary>プリンター状態</summary>
        Private myPrinterStatus As Status.CPrinterStatus = New Status.CPrinterStatus
        ''' <summary>スキャナー状態</summary>
        Private myScannerStatus As Status.CScannerStatus = New Status.CScannerStatus
        ''' <summary>システム状態</summary>
        Private mySystemStatus As Status.CSystemStatus = New Status.CSystemStatus
        ''' <summary>パワー状態</summary>
        Private myPowerStatus As Status.CPowerStatus = New Status.CPowerStatus
        ''' <summary>テンポラリーレスキュー状態</summary>
        Private myTemporaryRescue As Status.CTemporaryRescue = New Status.CTemporaryRescue


        ''' <summary>プリンター状態</summary>
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal value As Status.CPrinterStatus)
                ' Stores the reference as given; detaching a part from its source takes Copy, not
                ' this setter.
                myPrinterStatus = value
            End Set
        End Property


        ''' <summary>スキャナー状態</summary>
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal value As Status.CScannerStatus)
                myScannerStatus = value
            End Set
        End Property


        ''' <summary>システム状態</summary>
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal value As Status.CSystemStatus)
                mySystemStatus = value
            End Set
        End Property

        ''' <summary>パワー状態</summary>
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal value As Status.CPowerStatus)
                myPowerStatus = value
            End Set
        End Property


        ''' <summary>テンポラリーレスキュー状態</summary>
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As Status.CTemporaryRescue)
                myTemporaryRescue = value
            End Set
        End Property

        ''' <summary>
        ''' Statusインスタンスの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CDeviceStatusInfo
            ' The new instance builds its own default parts first, and the clones below overwrite
            ' them.
            Dim wObj As New CDeviceStatusInfo
            With wObj
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のStatusインスタンス</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            With objInfo
                ' Each check delegates to the part's typed Equals; the With block reads the other
                ' instance's parts.
                If Me.PrinterStatus.Equals(.PrinterStatus) = False Then Return False
                If Me.ScannerStatus.Equals(.ScannerStatus) = False Then Return False
                If Me.SystemStatus.Equals(.SystemStatus) = False Then Return False
                If Me.PowerStatus.Equals(.PowerStatus) = False Then Return False
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then Return False
            End With
            ' Reached only when all five parts match.
            Return True
        End Function

    End Class

End Namespace
