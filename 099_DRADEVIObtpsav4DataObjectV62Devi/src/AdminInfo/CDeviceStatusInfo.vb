' Groups a device's status readings and is serialized under the DataObjectV62.Device.AdminInfo XML
' namespace. It holds printer, scanner, system, power and temporary rescue status. Each of the
' five members is created at construction. Copy replaces each member of a new instance with that
' member's own Copy. Equals checks the same five members in the same order and returns False at
' the first difference.
Imports System.Xml.Serialization
Namespace AdminInfo

    ''' <summary>
    ''' デバイス状態情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo


        '-- メンバー --
        Private myPrinterStatus As Status.CPrinterStatus = New Status.CPrinterStatus
        ''' <summary>
        ''' All five members, including PrinterStatus above, start as new objects, so Copy and
        ''' Equals can use them without a Nothing check.
        ''' </summary>
        Private myScannerStatus As Status.CScannerStatus = New Status.CScannerStatus
        Private mySystemStatus As Status.CSystemStatus = New Status.CSystemStatus
        Private myPowerStatus As Status.CPowerStatus = New Status.CPowerStatus
        Private myTemporaryRescue As Status.CTemporaryRescue = New Status.CTemporaryRescue

        '-- プロパティ ----------------------

        ''' <summary>
        ''' プリンタステータス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterStatus() As Status.CPrinterStatus
            Set(ByVal value As Status.CPrinterStatus)
                ' Stores the given reference as-is, so the object stays shared with the caller.
                ' Assigning Nothing makes a later Copy or Equals call fail on this member.
                myPrinterStatus = value
            End Set
            Get
                Return myPrinterStatus
            End Get
        End Property

        ''' <summary>
        ''' スキャナステータス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScannerStatus() As Status.CScannerStatus
            Set(ByVal value As Status.CScannerStatus)
                myScannerStatus = value
            End Set
            Get
                Return myScannerStatus
            End Get
        End Property

        ''' <summary>
        ''' システムステータス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SystemStatus() As Status.CSystemStatus
            Set(ByVal value As Status.CSystemStatus)
                mySystemStatus = value
            End Set
            Get
                Return mySystemStatus
            End Get
        End Property

        ''' <summary>
        ''' 電源ステータス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PowerStatus() As Status.CPowerStatus
            Set(ByVal value As Status.CPowerStatus)
                myPowerStatus = value
            End Set
            Get
                Return myPowerStatus
            End Get
        End Property

        ''' <summary>
        ''' 一時的救済機能動作状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Set(ByVal value As Status.CTemporaryRescue)
                myTemporaryRescue = value
            End Set
            Get
                Return myTemporaryRescue
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作る
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceStatusInfo
            ' The new instance's default members are each replaced below by a copy of this
            ' instance's member, so the two objects do not share status objects.
            Dim wTarget As CDeviceStatusInfo = New CDeviceStatusInfo

            With wTarget
                .PrinterStatus = Me.PrinterStatus.Copy()
                .ScannerStatus = Me.ScannerStatus.Copy()
                .SystemStatus = Me.SystemStatus.Copy()
                .PowerStatus = Me.PowerStatus.Copy()
                .TemporaryRescue = Me.TemporaryRescue.Copy()
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' objInfo must not be Nothing. Members are compared in the order printer, scanner,
            ' system, power, temporary rescue, each through its own type's Equals.
            Dim wOtherPart As CDeviceStatusInfo = objInfo

            If Not (Me.PrinterStatus.Equals(wOtherPart.PrinterStatus)) Then
                Return (False)
            End If
            If Not (Me.ScannerStatus.Equals(wOtherPart.ScannerStatus)) Then
                Return (False)
            End If
            If Not (Me.SystemStatus.Equals(wOtherPart.SystemStatus)) Then
                Return (False)
            End If
            If Not (Me.PowerStatus.Equals(wOtherPart.PowerStatus)) Then
                Return (False)
            End If
            ' Passing this last check means all five members matched.
            If Not (Me.TemporaryRescue.Equals(wOtherPart.TemporaryRescue)) Then
                Return (False)
            End If


            wOtherPart = Nothing

            Return (True)
        End Function

    End Class
End Namespace
