' Groups five device status parts into one XML-serializable object in the
' DataObjectV74.Device.AdminInfo namespace. The parts are printer, scanner, system, power and
' temporary rescue status. Every part is created by its field initializer, so a fresh or
' deserialized instance starts with all five unless a setter later stores Nothing. Copy rebuilds
' the object part by part, and Equals compares part by part in the same order, each relying on the
' part's own method.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' デバイスステータス情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.AdminInfo")> _
    Public Class CDeviceStatusInfo

#Region "メンバ定義"
        ''' <summary>
        ''' プリンタ状態情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrinterStatus As New Status.CPrinterStatus

        ''' <summary>
        ''' スキャナ状態情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myScannerStatus As New Status.CScannerStatus

        ''' <summary>
        ''' システム状態情報
        ''' </summary>
        ''' <remarks></remarks>
        Private mySystemStatus As New Status.CSystemStatus

        ''' <summary>
        ''' 電源状態情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myPowerStatus As New Status.CPowerStatus

        ''' <summary>
        ''' 1次救済状態情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myTemporaryRescue As New Status.CTemporaryRescue
#End Region

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' プリンタ状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterStatus() As Status.CPrinterStatus
            Get
                ' Getters and setters work directly on the backing fields with no validation.
                ' XmlSerializer needs both accessors public to write and read each part.
                Return myPrinterStatus
            End Get
            Set(ByVal value As Status.CPrinterStatus)
                myPrinterStatus = value
            End Set
        End Property

        ''' <summary>
        ''' スキャナ状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScannerStatus() As Status.CScannerStatus
            Get
                Return myScannerStatus
            End Get
            Set(ByVal value As Status.CScannerStatus)
                myScannerStatus = value
            End Set
        End Property

        ''' <summary>
        ''' システム状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SystemStatus() As Status.CSystemStatus
            Get
                Return mySystemStatus
            End Get
            Set(ByVal value As Status.CSystemStatus)
                mySystemStatus = value
            End Set
        End Property

        ''' <summary>
        ''' 電源状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PowerStatus() As Status.CPowerStatus
            Get
                Return myPowerStatus
            End Get
            Set(ByVal value As Status.CPowerStatus)
                myPowerStatus = value
            End Set
        End Property

        ''' <summary>
        ''' 1次救済状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TemporaryRescue() As Status.CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As Status.CTemporaryRescue)
                myTemporaryRescue = value
            End Set
        End Property

#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceStatusInfo
            ' The defaults from this instance's initializers are each overwritten below by a copy
            ' of the matching part of Me.
            Dim objInfo As New CDeviceStatusInfo()
            ' The copy is only as deep as each part's own Copy makes it.
            objInfo.PrinterStatus = Me.PrinterStatus.Copy()
            objInfo.ScannerStatus = Me.ScannerStatus.Copy()
            objInfo.SystemStatus = Me.SystemStatus.Copy()
            objInfo.PowerStatus = Me.PowerStatus.Copy()
            objInfo.TemporaryRescue = Me.TemporaryRescue.Copy()
            Return objInfo
        End Function
#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
            Dim objCompareInfo As CDeviceStatusInfo
            ' objInfo must not be Nothing, because the CType leaves it unchanged and the first
            ' access in the With block would throw a NullReferenceException.
            objCompareInfo = CType(objInfo, CDeviceStatusInfo)
            With objCompareInfo

                ' Printer status is checked first and temporary rescue last. The method returns
                ' False at the first part whose Equals fails, so later parts are not compared.
                If Not Me.PrinterStatus.Equals(.PrinterStatus) Then
                    Return False
                End If
                If Not Me.ScannerStatus.Equals(.ScannerStatus) Then
                    Return False
                End If
                If Not Me.SystemStatus.Equals(.SystemStatus) Then
                    Return False
                End If
                If Not Me.PowerStatus.Equals(.PowerStatus) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With
            ' Reached only when no check returned early.
            objCompareInfo = Nothing

            ' True means all five parts compared equal through their own Equals.
            Return True
        End Function
#End Region


    End Class

End Namespace
