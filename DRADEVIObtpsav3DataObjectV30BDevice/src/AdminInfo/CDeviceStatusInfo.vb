' Holds a device's printer, scanner, system and power status objects plus a TemporaryRescue object
' as one unit, which XmlSerializer maps under the DataObjectV30B.Device.AdminInfo namespace. Each
' of the five fields starts as a new instance, so a freshly built object has no Nothing member.
' Copy and Equals walk the same five members in the same order and hand each one to that member's
' own Copy or Equals. Adding a member therefore means changing the field, the property, Copy and
' Equals together.
Option Explicit On 

Namespace AdminInfo
    ''' <summary>デバイスステータス情報格納クラス</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

#Region "Field"

        ''' <summary>PrinterStatus</summary>
        Private myPrinterStatus As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CPrinterStatus = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CPrinterStatus

        ''' <summary>ScannerStatus</summary>
        Private myScannerStatus As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CScannerStatus = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CScannerStatus

        ''' <summary>SystemStatus</summary>
        Private mySystemStatus As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CSystemStatus = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CSystemStatus

        ''' <summary>PowerStatus</summary>
        Private myPowerStatus As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CPowerStatus = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CPowerStatus

        ''' <summary>TemporaryRescue</summary>
        Private myTemporaryRescue As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CTemporaryRescue = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CTemporaryRescue

#End Region

#Region "Property"

        ''' <summary>PrinterStatus</summary>
        Public Property PrinterStatus() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CPrinterStatus)
                ' The setter stores the reference exactly as given, including Nothing. A later
                ' Copy or Equals on this object then throws NullReferenceException when it reaches
                ' this member.
                myPrinterStatus = Value
            End Set
        End Property

        ''' <summary>ScannerStatus</summary>
        Public Property ScannerStatus() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        ''' <summary>SystemStatus</summary>
        Public Property SystemStatus() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        ''' <summary>PowerStatus</summary>
        Public Property PowerStatus() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        ''' <summary>TemporaryRescue</summary>
        Public Property TemporaryRescue() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>新しいインスタンスを生成します。</summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトのコピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CDeviceStatusInfo
            ' The new object starts with its own default members, and the assignments below
            ' replace each one with whatever that member's Copy returns.
            Dim wCopy As CDeviceStatusInfo = New CDeviceStatusInfo
            With wCopy
                ' This method does no cloning of its own. The result is only as independent of Me
                ' as each member's Copy method makes it.
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Return wCopy
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' objInfo must not be Nothing, because reading its members inside this With throws
            ' NullReferenceException. This is an Overloads of Object.Equals, not an Overrides, so
            ' it is chosen only when the argument is typed CDeviceStatusInfo at compile time; a
            ' call made through Object still compares references.
            With objInfo
                ' Members are compared in field order, and the first mismatch returns False
                ' without calling the later members' Equals. For example, a differing
                ' PrinterStatus returns False before ScannerStatus is touched.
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
            ' Reached only when all five member comparisons returned True.
            Return True
        End Function

#End Region

    End Class

End Namespace
