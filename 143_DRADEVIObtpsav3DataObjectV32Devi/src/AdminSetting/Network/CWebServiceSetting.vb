' Groups the web, print and scan service settings into one node that XmlSerializer can read and
' write, filled through the three public properties. Each child object is created when the
' instance is built, so a new instance holds no Nothing children. Copy and Equals walk the same
' three children in the same order and hand each one to that child's own Copy or Equals. A new
' child must be added to the property list, Copy and Equals together, or copies and comparisons
' will not include it.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlTypeAttribute sets the XML namespace XmlSerializer uses for this type. Changing the
    ''' string changes the qualified names that readers of existing XML expect.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CWebServiceSetting
        ''' <summary>WebService</summary>
        Private myWebService As New CWebService
        ''' <summary>WebService</summary>
        Public Property WebService() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CWebService)
                myWebService = Value
            End Set
        End Property

        ''' <summary>PrintService</summary>
        Private myPrintService As New CPrintService
        ''' <summary>PrintService</summary>
        Public Property PrintService() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CPrintService)
                myPrintService = Value
            End Set
        End Property

        ''' <summary>ScanService</summary>
        Private myScanService As New CScanService
        ''' <summary>ScanService</summary>
        Public Property ScanService() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CScanService)
                myScanService = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CWebServiceSetting
            ' Builds a deep copy: each child is replaced by its own Copy rather than shared, so
            ' editing the copy leaves this instance untouched. If a child was set to Nothing
            ' through its property, the call on it throws NullReferenceException.
            Dim odData As New CWebServiceSetting
            With odData
                .WebService = Me.WebService.Copy
                .PrintService = Me.PrintService.Copy
                .ScanService = Me.ScanService.Copy
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            ' objInfo must not be Nothing, because With dereferences it at once. This overload
            ' runs only for a CWebServiceSetting-typed argument. Object.Equals is not overridden,
            ' so collection lookups still compare references.
            With objInfo
                If Not Me.WebService.Equals(.WebService) Then Return False
                If Not Me.PrintService.Equals(.PrintService) Then Return False
                If Not Me.ScanService.Equals(.ScanService) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
