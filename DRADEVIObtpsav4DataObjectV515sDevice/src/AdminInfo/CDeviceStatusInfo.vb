' Bundles five status objects for a device: printer, scanner, system, power and the
' TemporaryRescue member, each allocated by its field initializer. Copy rebuilds the bundle from
' every child's own Copy. Equals compares the children in the same order and stops at the first
' child whose Equals reports a difference. The outcome is therefore True only when all five child
' comparisons succeed.
Namespace AdminInfo

    ''' <summary>
    ''' デバイス状態情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

#Region "プロパティ"
        ''' <summary>
        ''' Field initializers give each new instance, including the one Copy starts from, a
        ''' non-Nothing child for every property.
        ''' </summary>
        Private myPrinterStatus As New Device.AdminInfo.Status.CPrinterStatus
        Public Property PrinterStatus() As Device.AdminInfo.Status.CPrinterStatus
            Get
                Return myPrinterStatus
            End Get
            Set(ByVal value As Device.AdminInfo.Status.CPrinterStatus)
                myPrinterStatus = value
            End Set
        End Property

        Private myScannerStatus As New Device.AdminInfo.Status.CScannerStatus
        Public Property ScannerStatus() As Device.AdminInfo.Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal value As Device.AdminInfo.Status.CScannerStatus)
                myScannerStatus = value
            End Set
        End Property

        Private mySystemStatus As New Device.AdminInfo.Status.CSystemStatus
        Public Property SystemStatus() As Device.AdminInfo.Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal value As Device.AdminInfo.Status.CSystemStatus)
                mySystemStatus = value
            End Set
        End Property

        Private myPowerStatus As New Device.AdminInfo.Status.CPowerStatus
        Public Property PowerStatus() As Device.AdminInfo.Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal value As Device.AdminInfo.Status.CPowerStatus)
                myPowerStatus = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning Nothing through this or any other setter leaves a child that makes Copy and
        ''' Equals raise NullReferenceException when they reach it.
        ''' </summary>
        Private myTemporaryRescue As New Device.AdminInfo.Status.CTemporaryRescue
        Public Property TemporaryRescue() As Device.AdminInfo.Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As Device.AdminInfo.Status.CTemporaryRescue)
                myTemporaryRescue = value
            End Set
        End Property
#End Region

        ''' <summary>
        '''  クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.CDeviceStatusInfo
            ' The default children of the new instance are discarded as the With block assigns the
            ' copied ones. The result therefore reflects only what each child's Copy returns.
            Dim sTemp As New Device.AdminInfo.CDeviceStatusInfo
            With sTemp
                .PrinterStatus = Me.PrinterStatus.Copy
                .ScannerStatus = Me.ScannerStatus.Copy
                .SystemStatus = Me.SystemStatus.Copy
                .PowerStatus = Me.PowerStatus.Copy
                .TemporaryRescue = Me.TemporaryRescue.Copy
            End With
            Return sTemp

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.CDeviceStatusInfo) As Boolean

            ' objInfo must not be Nothing, because the first access through the With block would
            ' raise NullReferenceException. Example: if the printer statuses differ, the method
            ' returns False before the scanner status is examined.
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

            ' Reached only when all five children compared equal.
            Return True
        End Function

    End Class

End Namespace
