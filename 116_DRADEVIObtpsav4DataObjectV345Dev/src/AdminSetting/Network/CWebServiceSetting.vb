' Groups three web-service setting objects into one XML-serializable container: the Web Service
' function, the print web page and the scan web page. Each child is created by its field
' initializer. Copy clones each child through that child's own Copy, and Equals delegates to each
' child's Equals in turn, returning False at the first mismatch. The container holds no values of
' its own, so its behaviour rests entirely on the three child classes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    '''各種Webサービス設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("WebServiceSetting")> _
    Public Class CWebServiceSetting

        ''' <summary>
        ''' Web Service機能設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property WebService() As CWebService
            Set(ByVal Value As CWebService)
                myWebService = Value
            End Set
            Get
                Return myWebService
            End Get
        End Property
        ''' <summary>
        ''' Created eagerly, like the other two children, so Copy and Equals can call into it on a
        ''' new instance without a null check.
        ''' </summary>
        Private myWebService As CWebService = New CWebService

        ''' <summary>
        ''' Web画面（Print Services）設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintService() As CPrintService
            Set(ByVal Value As CPrintService)
                myPrintService = Value
            End Set
            Get
                Return myPrintService
            End Get
        End Property
        Private myPrintService As CPrintService = New CPrintService

        ''' <summary>
        ''' Web画面（Scan Services）設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ScanService() As CScanService
            Set(ByVal Value As CScanService)
                myScanService = Value
            End Set
            Get
                Return myScanService
            End Get
        End Property
        Private myScanService As CScanService = New CScanService

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'パラメータの初期値はデータオブジェクトのデフォルト値を設定
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebServiceSetting
            Dim objNew As CWebServiceSetting = New CWebServiceSetting
            With objNew
                ' Each child is replaced with its own clone, so the copy shares no child object
                ' with the source.
                .WebService = Me.WebService.Copy
                .PrintService = Me.PrintService.Copy
                .ScanService = Me.ScanService.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            ' objInfo must not be Nothing. The checks run in property order and stop at the first
            ' child that differs.
            With objInfo
                If Me.WebService.Equals(.WebService) = False Then
                    Return False
                End If
                If Me.PrintService.Equals(.PrintService) = False Then
                    Return False
                End If
                If Me.ScanService.Equals(.ScanService) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
