' Groups three service settings (web, print and scan) into one XML-serializable object, with Copy
' and Equals over all three. The constructor creates all three children. Copy and Equals both pass
' the work to the children's own methods in the same fixed order. Equals stops at the first child
' that differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' WebService設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting
        Private myWebService As CWebService
        Private myPrintService As CPrintService
        Private myScanService As CScanService

        ''' <summary>
        ''' WebServiceプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property WebService() As CWebService
            Get
                Return (myWebService)
            End Get
            Set(ByVal Value As CWebService)
                myWebService = Value
            End Set
        End Property

        ''' <summary>
        ''' PrintServiceプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property PrintService() As CPrintService
            Get
                Return (myPrintService)
            End Get
            Set(ByVal Value As CPrintService)
                myPrintService = Value
            End Set
        End Property

        ''' <summary>
        ''' ScanServiceプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks></remarks>
        Public Property ScanService() As CScanService
            Get
                Return (myScanService)
            End Get
            Set(ByVal Value As CScanService)
                myScanService = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating the children up front lets Copy and Equals call into them on a default
            ' instance without Nothing checks.
            myWebService = New CWebService()
            myPrintService = New CPrintService()
            myScanService = New CScanService()
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebServiceSetting
            Dim objInfo As CWebServiceSetting = New CWebServiceSetting()

            With objInfo
                ' Each child comes from its own Copy rather than being assigned by reference, so
                ' how deep the copy goes is decided by those Copy methods.
                .WebService = Me.WebService.Copy
                .PrintService = Me.PrintService.Copy
                .ScanService = Me.ScanService.Copy
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' オブジェクト比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果(True:等しい,False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            ' objInfo is dereferenced for each child, so it must not be Nothing; the first child
            ' whose Equals returns False ends the check.
            With objInfo
                If Me.WebService.Equals(.WebService) = False Then
                    Return (False)
                End If
                If Me.PrintService.Equals(.PrintService) = False Then
                    Return (False)
                End If
                If Me.ScanService.Equals(.ScanService) = False Then
                    Return (False)
                End If
            End With

            ' Reached only when all three children compare equal.
            Return (True)
        End Function
    End Class
End Namespace
