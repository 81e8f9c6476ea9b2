' Holds a device's status in five parts: printer, scanner, system, power and temporary rescue.
' Each part is its own object behind a plain property. The constructor creates all five, Copy
' builds a new instance and replaces each part with that part's Copy, and Equals compares the
' parts in a fixed order, returning False at the first mismatch. The XmlType attribute places the
' type in the DataObjectV61.Device.AdminInfo XML namespace.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Status

Namespace AdminInfo
    ''' <summary>
    ''' 装置情報 各部状態クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.AdminInfo")> _
        Public Class CDeviceStatusInfo

#Region "member"
        ''' <summary>
        ''' All five parts are created in New. Copy and Equals use them without checking for
        ''' Nothing, so assigning Nothing to one makes those methods throw.
        ''' </summary>
        Private myPrinterStatus As CPrinterStatus
        Private myScannerStatus As CScannerStatus
        Private mySystemStatus As CSystemStatus
        Private myPowerStatus As CPowerStatus
        Private myTemporaryRescue As CTemporaryRescue
#End Region

#Region "Property"
        Public Property PrinterStatus() As CPrinterStatus
            Set(ByVal value As CPrinterStatus)
                myPrinterStatus = value
            End Set
            Get
                Return myPrinterStatus
            End Get
        End Property
        Public Property ScannerStatus() As CScannerStatus
            Set(ByVal value As CScannerStatus)
                myScannerStatus = value
            End Set
            Get
                Return myScannerStatus
            End Get
        End Property
        Public Property SystemStatus() As CSystemStatus
            Set(ByVal value As CSystemStatus)
                mySystemStatus = value
            End Set
            Get
                Return mySystemStatus
            End Get
        End Property
        Public Property PowerStatus() As CPowerStatus
            Set(ByVal value As CPowerStatus)
                myPowerStatus = value
            End Set
            Get
                Return myPowerStatus
            End Get
        End Property
        Public Property TemporaryRescue() As CTemporaryRescue
            Set(ByVal value As CTemporaryRescue)
                myTemporaryRescue = value
            End Set
            Get
                Return myTemporaryRescue
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myPrinterStatus = New CPrinterStatus
            myScannerStatus = New CScannerStatus
            mySystemStatus = New CSystemStatus
            myPowerStatus = New CPowerStatus
            myTemporaryRescue = New CTemporaryRescue
        End Sub

        ''' <summary>
        ''' クラスの内容をコピーして別インスタンスを返します
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceStatusInfo
            ' New creates fresh parts here, and the With block below replaces each of them with
            ' the Copy of Me's part.
            Dim cpy As CDeviceStatusInfo = New CDeviceStatusInfo
            With cpy
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Return cpy
        End Function

        ''' <summary>
        ''' クラスの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:内容が同じ場合/False:内容が異なる場合</returns>
        ''' <remarks>項目が一つでも異なる場合、Falseを返す。</remarks>
        Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean

            ' objInfo must not be Nothing. The order of checks is printer, scanner, system, power,
            ' then temporary rescue, and each part's own Equals decides the match.
            If Me.PrinterStatus.Equals(objInfo.PrinterStatus) = False Then
                Return False
            End If

            If Me.ScannerStatus.Equals(objInfo.ScannerStatus) = False Then
                Return False
            End If

            If Me.SystemStatus.Equals(objInfo.SystemStatus) = False Then
                Return False
            End If

            If Me.PowerStatus.Equals(objInfo.PowerStatus) = False Then
                Return False
            End If

            If Me.TemporaryRescue.Equals(objInfo.TemporaryRescue) = False Then
                Return False
            End If

            ' Reached only after all five parts compared equal.
            Return True
        End Function

#End Region
    End Class
End Namespace
