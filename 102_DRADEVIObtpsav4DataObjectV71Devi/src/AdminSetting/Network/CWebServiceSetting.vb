' Groups five web-service settings objects into one XML-serializable container: web service, print
' service, scan service, distributed scan and DPWS extension. The constructor creates every child,
' so a fresh instance can be copied and compared at once. Copy builds a new container whose
' children come from each child's own Copy. Equals delegates to each child's Equals in the same
' order and stops at the first mismatch.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network

    <XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting
#Region " Field "
        Private myWebService As CWebService
        Private myPrintService As CPrintService
        Private myScanService As CScanService
        Private myDistributedScanSetting As CDistributedScanSetting
        Private myDpwsExtensionSetting As CDpwsExtensionSetting

#End Region

#Region " Property "
        Public Property WebService() As CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal Value As CWebService)
                myWebService = Value
            End Set
        End Property
        Public Property PrintService() As CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal Value As CPrintService)
                myPrintService = Value
            End Set
        End Property
        Public Property ScanService() As CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal Value As CScanService)
                myScanService = Value
            End Set
        End Property
        Public Property DistributedScanSetting() As CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal Value As CDistributedScanSetting)
                myDistributedScanSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Has no XmlElement attribute; like the other properties here, it is serialized under its
        ''' property name.
        ''' </summary>
        Public Property DpwsExtensionSetting() As CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal Value As CDpwsExtensionSetting)
                myDpwsExtensionSetting = Value
            End Set
        End Property
#End Region

        Public Sub New()
            ' Every child is created here because Copy and Equals call into each one without
            ' checking for Nothing. If a setter is given Nothing, those calls throw.
            Me.myWebService = New CWebService
            Me.myPrintService = New CPrintService
            Me.myScanService = New CScanService
            Me.myDistributedScanSetting = New CDistributedScanSetting
            Me.myDpwsExtensionSetting = New CDpwsExtensionSetting
        End Sub

        Public Function Copy() As CWebServiceSetting
            Dim objInfo As New CWebServiceSetting

            ' Each child is replaced by the result of its own Copy rather than shared with the
            ' original.
            objInfo.WebService = Me.WebService.Copy
            objInfo.PrintService = Me.PrintService.Copy
            objInfo.ScanService = Me.ScanService.Copy
            objInfo.DistributedScanSetting = Me.DistributedScanSetting.Copy
            objInfo.DpwsExtensionSetting = Me.DpwsExtensionSetting.Copy

            Return objInfo

        End Function

        ''' <summary>
        ''' Returns True only when all five children report equal. objInfo must not be Nothing,
        ''' since its members are read through the With block.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWebServiceSetting) _
        As Boolean

            With objInfo
                If Me.WebService.Equals(.WebService) = False Then Return False
                If Me.PrintService.Equals(.PrintService) = False Then Return False
                If Me.ScanService.Equals(.ScanService) = False Then Return False
                If Me.DistributedScanSetting.Equals(.DistributedScanSetting) = False Then Return False
                If Me.DpwsExtensionSetting.Equals(.DpwsExtensionSetting) = False Then Return False
            End With

            Return True

        End Function

    End Class

End Namespace
