' Groups five status records for one device: printer, scanner, system, power, and a temporary
' rescue record. Each record starts as a new instance and is exposed as a read-write property so
' XmlSerializer can fill it. Copy rebuilds the group from each record's Copy. Equals checks the
' records in the same order and returns False at the first mismatch.
Namespace AdminInfo

    ''' <summary>
    ''' デバイスステータス情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminInfo")> _
Public Class CDeviceStatusInfo

        'ステータス情報
        Private myPrinterStatus As New Status.CPrinterStatus
        'スキャナステータス
        Private myScannerStatus As New Status.CScannerStatus
        'システムステータス
        Private mySystemStatus As New Status.CSystemStatus
        '電源ステータス
        Private myPowerStatus As New Status.CPowerStatus
        '一時レスキュー記録
        Private myTemporaryRescue As New Status.CTemporaryRescue

#Region "プロパティ"
        'READ-WRITE
        'Printer情報
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return (myPrinterStatus)
            End Get
            Set(ByVal Value As Status.CPrinterStatus)
                ' Stores the given reference. A record set to Nothing later makes Copy or Equals
                ' throw on it.
                myPrinterStatus = Value
            End Set
        End Property

        'READ-WRITE
        'スキャナステータス情報
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return (myScannerStatus)
            End Get
            Set(ByVal Value As Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        'READ-WRITE
        'システムステータス情報
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return (mySystemStatus)
            End Get
            Set(ByVal Value As Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        'READ-WRITE
        '電源ステータス情報
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return (myPowerStatus)
            End Get
            Set(ByVal Value As Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property
        '一時レスキュー記録情報
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return (myTemporaryRescue)
            End Get
            Set(ByVal Value As Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set

        End Property
#End Region
#Region "コンストラクタ"

        ''' <summary>
        ''' Field initializers already create all five records, so the constructor has nothing to
        ''' do.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceStatusInfo

            ' The records made by this constructor are replaced in the With block that follows.
            Dim objInstanceData As New CDeviceStatusInfo        'コピー先インスタンス
            Dim objOriginal As CDeviceStatusInfo = Me           '自インスタンス

            With objInstanceData            'コピー処理実行
                .PrinterStatus = objOriginal.PrinterStatus.Copy()
                .ScannerStatus = objOriginal.ScannerStatus.Copy()
                .SystemStatus = objOriginal.SystemStatus.Copy()
                .PowerStatus = objOriginal.PowerStatus.Copy()
                ' Every record is taken from its own Copy instead of sharing the original
                ' reference.
                .TemporaryRescue = objOriginal.TemporaryRescue.Copy()
            End With

            Return objInstanceData
        End Function
#End Region

#Region "等価チェック"
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' objInfo is dereferenced without a check, so it must not be Nothing.
            Dim thisTarget As CDeviceStatusInfo = objInfo          '比較対象

            '等価比較
            If Not Me.PrinterStatus.Equals(thisTarget.PrinterStatus()) Then Return (False)
            If Not Me.ScannerStatus.Equals(thisTarget.ScannerStatus()) Then Return (False)
            If Not Me.SystemStatus.Equals(thisTarget.SystemStatus()) Then Return (False)
            If Not Me.PowerStatus.Equals(thisTarget.PowerStatus()) Then Return (False)
            If Not Me.TemporaryRescue.Equals(thisTarget.TemporaryRescue()) Then Return (False)
            ' Reached only when all five records report equal.
            Return (True)

        End Function
#End Region

    End Class

End Namespace
