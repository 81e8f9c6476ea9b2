' Groups five web-service setting blocks: the general web service, print service, scan service,
' distributed scan and DPWS extension. Each block is created with the object. Copy and Equals
' simply hand each block to that block's own Copy or Equals in a fixed order. There is no declared
' constructor, so the implicit public parameterless one serves XmlSerializer.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlType sets the XML type name to "WebServiceSetting", independent of the class name.
    ''' </summary>
    <XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting
        ''' <summary>
        ''' Created with the object so Copy and Equals can call into it without a Nothing check.
        ''' Setting any of the five blocks to Nothing makes both methods raise
        ''' NullReferenceException.
        ''' </summary>
        Private myWebService As New Parameter.CWebService
        Public Property WebService() As Parameter.CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal Value As Parameter.CWebService)
                myWebService = Value
            End Set
        End Property

        Private myPrintService As New Parameter.CPrintService
        Public Property PrintService() As Parameter.CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal Value As Parameter.CPrintService)
                myPrintService = Value
            End Set
        End Property

        Private myScanService As New Parameter.CScanService
        Public Property ScanService() As Parameter.CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal Value As Parameter.CScanService)
                myScanService = Value
            End Set
        End Property

        Private myDistributedScanSetting As New Parameter.CDistributedScanSetting
        Public Property DistributedScanSetting() As Parameter.CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal Value As Parameter.CDistributedScanSetting)
                myDistributedScanSetting = Value
            End Set
        End Property

        Private myDpwsExtensionSetting As New Parameter.CDpwsExtensionSetting
        Public Property DpwsExtensionSetting() As Parameter.CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal value As Parameter.CDpwsExtensionSetting)
                myDpwsExtensionSetting = value
            End Set
        End Property

#Region " 共通関数 "
        ''' <summary>
        ''' オブジェクトのインスタンスを生成
        ''' </summary>
        ''' <returns>生成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebServiceSetting
            Dim objNew As CWebServiceSetting
            objNew = New CWebServiceSetting
            With objNew
                ' Calls each block's own Copy instead of assigning the reference, so the new
                ' object does not share these blocks with this one.
                .WebService = WebService.Copy()
                .PrintService = PrintService.Copy()
                .ScanService = ScanService.Copy()
                .DistributedScanSetting = DistributedScanSetting.Copy()
                .DpwsExtensionSetting = DpwsExtensionSetting.Copy()
            End With
            Copy = objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を自身と比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同じ/False=異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            With objInfo
                ' Each block's Equals decides, and the comparison stops at the first difference. A
                ' Nothing argument raises NullReferenceException.
                If Not WebService.Equals(.WebService) Then Return False
                If Not PrintService.Equals(.PrintService) Then Return False
                If Not ScanService.Equals(.ScanService) Then Return False
                If Not DistributedScanSetting.Equals(.DistributedScanSetting) Then Return False
                If Not DpwsExtensionSetting.Equals(.DpwsExtensionSetting) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
