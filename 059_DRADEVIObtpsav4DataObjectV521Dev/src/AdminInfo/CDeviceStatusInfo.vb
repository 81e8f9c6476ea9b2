' Groups five device status parts (printer, scanner, system, power and temporary rescue) into one
' XML-serializable object. The constructor fills every part with a new instance, so a fresh object
' can be copied or compared right away. Copy builds a new holder and replaces each default part
' with that part's own Copy result, so the copy shares no part objects with the source. Equals
' walks the same five parts in the same order and returns False at the first mismatch.
Namespace AdminInfo

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo")> Public Class CDeviceStatusInfo

#Region "プライベート変数"
    ''' <summary>
    ''' The constructor creates each of these fields. The setters accept any value, but Copy and
    ''' Equals call members on all five, so all five must stay non-Nothing.
    ''' </summary>
    Private myPrinterStatus As Status.CPrinterStatus
    Private myScannerStatus As Status.CScannerStatus
    Private mySystemStatus As Status.CSystemStatus
    Private myPowerStatus As Status.CPowerStatus
    Private myTemporaryRescue As Status.CTemporaryRescue

#End Region

#Region "パブリックプロパティ"


    ''' <summary>プリンタステータス情報</summary>
    Public Property PrinterStatus() As Status.CPrinterStatus
        Get
            Return myPrinterStatus
        End Get
        Set(ByVal Value As Status.CPrinterStatus)
            myPrinterStatus = Value
        End Set
    End Property


    ''' <summary>スキャナーステータス情報</summary>
    Public Property ScannerStatus() As Status.CScannerStatus
        Get
            Return myScannerStatus
        End Get
        Set(ByVal Value As Status.CScannerStatus)
            myScannerStatus = Value
        End Set
    End Property


    ''' <summary>機器ステータス情報</summary>
    Public Property SystemStatus() As Status.CSystemStatus
        Get
            Return mySystemStatus
        End Get
        Set(ByVal Value As Status.CSystemStatus)
            mySystemStatus = Value
        End Set
    End Property


    ''' <summary>電源ステータス情報</summary>
    Public Property PowerStatus() As Status.CPowerStatus
        Get
            Return myPowerStatus
        End Get
        Set(ByVal Value As Status.CPowerStatus)
            myPowerStatus = Value
        End Set
    End Property


    ''' <summary>簡易復帰情報</summary>
    Public Property TemporaryRescue() As Status.CTemporaryRescue
        Get
            Return myTemporaryRescue
        End Get
        Set(ByVal Value As Status.CTemporaryRescue)
            myTemporaryRescue = Value
        End Set
    End Property


#End Region

#Region "コンストラクター(CDeviceStatusInfo)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        myPrinterStatus = New Status.CPrinterStatus
        myScannerStatus = New Status.CScannerStatus
        mySystemStatus = New Status.CSystemStatus
        myPowerStatus = New Status.CPowerStatus()
        myTemporaryRescue = New Status.CTemporaryRescue()
    End Sub
#End Region


#Region "パブリックメソッド"
    'オペレータ'＝'のオーバーロードができないのでメソッドとして代用
    ''' <summary>機器名ステータス情報のコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCDeviceStatusInfoオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCDeviceStatusInfoオブジェクトを返します</remarks>
    Public Function Copy() As CDeviceStatusInfo
        ' The assignments below replace the default parts that the constructor put on objCopy, so
        ' only the copied parts remain.
        Dim objCopy As New CDeviceStatusInfo()
        With objCopy
            .PrinterStatus = PrinterStatus.Copy
            .ScannerStatus = ScannerStatus.Copy
            .SystemStatus = SystemStatus.Copy
            .PowerStatus = PowerStatus.Copy
            .TemporaryRescue = TemporaryRescue.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>機器名ステータス情報の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
        ' objInfo must not be Nothing, because its properties are read directly. Each part's own
        ' Equals does the comparison, so how strict it is depends on those classes.
        With objInfo
            If Not PrinterStatus.Equals(.PrinterStatus) Then Return False
            If Not ScannerStatus.Equals(.ScannerStatus) Then Return False
            If Not SystemStatus.Equals(.SystemStatus) Then Return False
            If Not PowerStatus.Equals(.PowerStatus) Then Return False
            If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
