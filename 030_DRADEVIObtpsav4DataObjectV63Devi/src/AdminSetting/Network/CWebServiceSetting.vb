' Groups five web-service settings objects (web, print and scan services, distributed scan and an
' extension setting) into one object serialized to XML under the type name WebServiceSetting. The
' constructor creates every child, so a new instance holds no Nothing in any property. Copy and
' Equals walk the five children in the same fixed order and pass each one to that child's own Copy
' or Equals, so the depth of the copy and the meaning of equality are set by the child classes.
' The setters accept any value, including Nothing, and nothing re-creates a child once it has been
' cleared.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType("WebServiceSetting")> _
    Public Class CWebServiceSetting

#Region "構造体"
        '------------------------------------------------------------------------------
        'Description:WebService情報
        '------------------------------------------------------------------------------
        Private myWebService As CWebService
        ''' <summary>WebService取得プロパティ</summary>
        Public Property WebService() As CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal value As CWebService)
                myWebService = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:PrintService情報
        '------------------------------------------------------------------------------
        Private myPrintService As CPrintService
        ''' <summary>PrintService取得プロパティ</summary>
        Public Property PrintService() As CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal value As CPrintService)
                myPrintService = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:ScanService情報
        '------------------------------------------------------------------------------
        Private myScanService As CScanService
        ''' <summary>ScanService取得プロパティ</summary>
        Public Property ScanService() As CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal value As CScanService)
                myScanService = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:DistributedScanSetting(RAVに送信する情報)
        '------------------------------------------------------------------------------
        Private myDistributedScanSetting As CDistributedScanSetting
        ''' <summary>DistributedScanSetting取得プロパティ</summary>
        Public Property DistributedScanSetting() As CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal value As CDistributedScanSetting)
                myDistributedScanSetting = value
            End Set
        End Property
        '------------------------------------------------------------------------------
        'Description:拡張機能(RAVに送信する情報)
        '------------------------------------------------------------------------------
        Private myDpwsExtensionSetting As CDpwsExtensionSetting
        ''' <summary>拡張機能(RAVに送信する情報)取得プロパティ</summary>
        Public Property DpwsExtensionSetting() As CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal value As CDpwsExtensionSetting)
                myDpwsExtensionSetting = value
            End Set
        End Property
#End Region


        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Children are created here because Copy and Equals use each property without a null
            ' check. XmlSerializer also runs this constructor before it reads elements, so a child
            ' missing from the XML keeps this fresh default.
            myWebService = New CWebService
            myPrintService = New CPrintService
            myScanService = New CScanService
            myDistributedScanSetting = New CDistributedScanSetting
            myDpwsExtensionSetting = New CDpwsExtensionSetting
        End Sub

        ''' <summary>WebService設定 コピーメソッド</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebServiceSetting
            ' The new instance already holds default children from its constructor, and each one
            ' is replaced below by a copy of the matching child of Me.
            Dim retObj As New CWebServiceSetting

            With retObj
                ' Every property of Me must be non-Nothing. If a child was set to Nothing through
                ' its setter, this line or one of the next four throws NullReferenceException.
                .WebService = Me.WebService.Copy
                .PrintService = Me.PrintService.Copy
                .ScanService = Me.ScanService.Copy
                .DistributedScanSetting = Me.DistributedScanSetting.Copy
                .DpwsExtensionSetting = Me.DpwsExtensionSetting.Copy
            End With

            Return retObj
        End Function

        ''' <summary>WebService設定 比較メソッド</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            ' objInfo must not be Nothing, because the first access to .WebService would throw.
            ' The checks stop at the first child that differs, and the children after it are not
            ' compared.
            With objInfo
                ' This Equals is neither Overrides nor Overloads of Object.Equals. Code that holds
                ' the instance as Object still gets reference equality instead of this
                ' child-by-child check.
                If Not Me.WebService.Equals(.WebService) Then Return False
                If Not Me.PrintService.Equals(.PrintService) Then Return False
                If Not Me.ScanService.Equals(.ScanService) Then Return False
                If Not Me.DistributedScanSetting.Equals(.DistributedScanSetting) Then Return False
                If Not Me.DpwsExtensionSetting.Equals(.DpwsExtensionSetting) Then Return False
            End With

            ' Reached only when all five children report equal.
            Return True
        End Function

    End Class
End Namespace
