' Groups a device's status into one XML-serializable object in the AdminInfo namespace: printer,
' scanner, system and power status plus temporary rescue information. The constructor creates all
' five parts. Copy replaces them on a new object with each part's own Copy. Equals compares them
' in declaration order and stops at the first part whose Equals returns False. Parts are exposed
' by reference, so none may be set to Nothing before Copy or Equals is called.
Namespace AdminInfo
    ''' <summary>機器ステータス情報</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

#Region "フィールド"
        ''' <summary>
        ''' All five fields are single objects, owned by this instance and handed out by reference
        ''' through the properties below.
        ''' </summary>
        Private myPrinterStatus As Status.CPrinterStatus
        Private myScannerStatus As Status.CScannerStatus
        Private mySystemStatus As Status.CSystemStatus
        Private myPowerStatus As Status.CPowerStatus
        Private myTemporaryRescue As Status.CTemporaryRescue
#End Region

#Region "プロパティ"
        ''' <summary>プリンターステータス</summary>
        ''' <remarks></remarks>
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal Value As Status.CPrinterStatus)
                myPrinterStatus = Value
            End Set
        End Property

        ''' <summary>スキャナーステータス</summary>
        ''' <remarks></remarks>
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal Value As Status.CScannerStatus)
                myScannerStatus = Value
            End Set
        End Property

        ''' <summary>システムステータス</summary>
        ''' <remarks></remarks>
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal Value As Status.CSystemStatus)
                mySystemStatus = Value
            End Set
        End Property

        ''' <summary>電源ステータス</summary>
        ''' <remarks></remarks>
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal Value As Status.CPowerStatus)
                myPowerStatus = Value
            End Set
        End Property

        ''' <summary>一時救済情報</summary>
        ''' <remarks></remarks>
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As Status.CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Allocating every part here means an object created by New, by Copy or by XML
            ' deserialization starts with no Nothing parts. A part absent from the XML keeps this
            ' default.
            myPrinterStatus = New Status.CPrinterStatus
            myScannerStatus = New Status.CScannerStatus
            mySystemStatus = New Status.CSystemStatus
            myPowerStatus = New Status.CPowerStatus
            myTemporaryRescue = New Status.CTemporaryRescue
        End Sub

#End Region

#Region "公開関数"

        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceStatusInfo
            ' The fresh parts from the constructor are discarded once the With block assigns the
            ' copies.
            Dim obj As New CDeviceStatusInfo

            With obj
                .PrinterStatus = Me.PrinterStatus.Copy()
                .ScannerStatus = Me.ScannerStatus.Copy()
                .SystemStatus = Me.SystemStatus.Copy()
                .PowerStatus = Me.PowerStatus.Copy()
                .TemporaryRescue = Me.TemporaryRescue.Copy()
            End With

            Return obj
        End Function

        ''' <summary>値等価比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：等価　False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            ' The argument must not be Nothing. Each part decides equality through its own Equals,
            ' so what counts as equal for a status is defined by that part's type.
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
                ' Reaching this check means the four status parts already matched, yet a
                ' difference here alone still makes the whole result False.
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return False
                End If

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
