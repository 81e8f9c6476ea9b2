' Groups five device condition objects (printer, scanner, system, power and the temporary-rescue
' state) into one XML-serializable unit that can be duplicated and compared as a whole. Each field
' starts as a new instance, so a freshly built object holds no Nothing members, but the public
' setters store whatever value they are given. Copy and Equals both walk the five members in the
' same fixed order and hand the work for each member to that member's own Copy or Equals.
Imports System.Xml.Serialization

Namespace AdminInfo
#Region "CDeviceStatusInfo Class"
    ''' <summary>デバイス状態情報クラス</summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo")> Public Class CDeviceStatusInfo

#Region "Field"
        ''' <summary>プリンタ原因中状態</summary>
        Private myPrinterStatus As New Status.CPrinterStatus
        ''' <summary>スキャナ原因中状態</summary>
        Private myScannerStatus As New Status.CScannerStatus
        ''' <summary>システム原因中状態</summary>
        Private mySystemStatus As New Status.CSystemStatus
        ''' <summary>電源状態</summary>
        Private myPowerStatus As New Status.CPowerStatus
        ''' <summary>一時的な障害状態</summary>
        Private myTemporaryRescue As New Status.CTemporaryRescue
#End Region

#Region "Property"
        ''' <summary>プリンタ原因中状態</summary>
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal value As Status.CPrinterStatus)
                ' The value is stored as given, with no check; any replacement, including Nothing,
                ' is what Copy and Equals will later call into.
                myPrinterStatus = value
            End Set
        End Property

        ''' <summary>スキャナ原因中状態</summary>
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal value As Status.CScannerStatus)
                myScannerStatus = value
            End Set
        End Property

        ''' <summary>システム原因中状態</summary>
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal value As Status.CSystemStatus)
                mySystemStatus = value
            End Set
        End Property

        ''' <summary>電源状態</summary>
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal value As Status.CPowerStatus)
                myPowerStatus = value
            End Set
        End Property

        ''' <summary>一時的な障害状態</summary>
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As Status.CTemporaryRescue)
                myTemporaryRescue = value
            End Set
        End Property
#End Region

#Region "Constructor"
#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' デバイス状態情報クラスのコピーを作成
        ''' </summary>
        ''' <returns>デバイス状態情報クラスコピーのインスタンス</returns>
        ''' <remarks>デバイス状態情報クラスのコピーを作成する</remarks>
        Public Function Copy() As CDeviceStatusInfo

            ' The new instance starts with its own default members, and each of them is then
            ' replaced by a copy of the matching member of this object.
            Dim resCopy As New CDeviceStatusInfo

            With resCopy
                ' Each member's Copy is called directly, so a member set to Nothing stops the copy
                ' with a NullReferenceException before the remaining members are copied.
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With

            Return resCopy

        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' デバイス状態情報クラスの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象デバイス状態情報クラスのインスタンス</param>
        ''' <returns><c>True</c>：インスタンス内のプロパティ値が全て一致<br/>
        '''          <c>False</c>：インスタンス内のプロパティ値が1つでも異なる</returns>
        ''' <remarks>デバイス状態情報クラスの比較を行う</remarks>
        Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean

            ' objInfo is read without a Nothing check, so passing Nothing raises
            ' NullReferenceException at the first member access instead of returning False.
            With objInfo

                ' Members are compared in order and the first mismatch returns False at once, so
                ' later members are not compared; each comparison uses the member type's own
                ' Equals with the argument's matching member.
                If Not PrinterStatus.Equals(.PrinterStatus) Then

                    Return False

                End If

                If Not ScannerStatus.Equals(.ScannerStatus) Then

                    Return False

                End If

                If Not SystemStatus.Equals(.SystemStatus) Then

                    Return False

                End If

                If Not PowerStatus.Equals(.PowerStatus) Then

                    Return False

                End If

                If Not TemporaryRescue.Equals(.TemporaryRescue) Then

                    Return False

                End If

            End With

            ' Reached only when all five member comparisons succeed. This typed method does not
            ' override Object.Equals(Object), so comparisons made through an Object reference do
            ' not reach it.
            Return True
        End Function
#End Region

#End Region

    End Class
#End Region
End Namespace
