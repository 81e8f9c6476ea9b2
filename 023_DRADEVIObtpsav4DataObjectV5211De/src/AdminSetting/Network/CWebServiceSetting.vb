' Groups five nested web-service setting objects (general, print, scan, distributed scan and DPWS
' extension) into one XML-serializable node with no values of its own. Each child is created with
' the instance. Copy rebuilds the group by calling every child's Copy. Equals asks each child in
' turn and returns False at the first mismatch, so a new child must be added to the field list,
' Copy and Equals together.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' WebService設定情報クラス
    ''' </summary>
    <XmlType("WebServiceSetting")> _
    Public Class CWebServiceSetting

#Region "Properties Declaration"

        ''' <summary>
        ''' WebService プロパティ
        ''' </summary>
        ''' <value>WebService設定</value>
        ''' <returns>WebService設定</returns>
        Public Property WebService() As CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal value As CWebService)
                myWebService = value
            End Set
        End Property
        ''' <summary>
        ''' Instantiated with the class, so any object built by New, including one XmlSerializer
        ''' builds before filling it, starts with a non-Nothing child. Copy and Equals dereference
        ''' it without checks.
        ''' </summary>
        Private myWebService As New CWebService

        ''' <summary>
        ''' PrintService プロパティ
        ''' </summary>
        ''' <value>PrintService設定</value>
        ''' <returns>PrintService設定</returns>
        Public Property PrintService() As CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal value As CPrintService)
                myPrintService = value
            End Set
        End Property
        ''' <summary>
        ''' Eager creation for the same reason; assigning Nothing here makes Copy and Equals raise
        ''' NullReferenceException.
        ''' </summary>
        Private myPrintService As New CPrintService

        ''' <summary>
        ''' ScanService プロパティ
        ''' </summary>
        ''' <value>ScanService設定</value>
        ''' <returns>ScanService設定</returns>
        Public Property ScanService() As CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal value As CScanService)
                myScanService = value
            End Set
        End Property
        ''' <summary>
        ''' Also created up front so the scan child is never Nothing on a new instance.
        ''' </summary>
        Private myScanService As New CScanService


        ''' <summary>
        ''' DistributedScan プロパティ
        ''' </summary>
        ''' <value>DistributedScan設定</value>
        ''' <returns>DistributedScan設定</returns>

        Public Property DistributedScanSetting() As CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal value As CDistributedScanSetting)
                myDistributedScanSetting = value
            End Set
        End Property
        ''' <summary>
        ''' No XmlElement attribute, so XmlSerializer uses the property name DistributedScanSetting
        ''' as the element name.
        ''' </summary>
        Private myDistributedScanSetting As New CDistributedScanSetting

        ''' <summary>
        ''' DPWS Extension プロパティ
        ''' </summary>
        ''' <value>DPWS Extension設定</value>
        ''' <returns>DPWS Extension設定</returns>

        Public Property DpwsExtensionSetting() As CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal value As CDpwsExtensionSetting)
                myDpwsExtensionSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Likewise serialized under the property name DpwsExtensionSetting and created eagerly.
        ''' </summary>
        Private myDpwsExtensionSetting As New CDpwsExtensionSetting

#End Region

#Region "Constructor"

        ''' <summary>
        ''' インスタンス初期化処理
        ''' </summary>
        Public Sub New()
        End Sub

#End Region


#Region "Method"
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CWebServiceSetting
            ' Each child is copied through its own Copy rather than assigned by reference. If any
            ' child property was set to Nothing, the call raises NullReferenceException.
            Dim objInfo As New CWebServiceSetting
            With objInfo
                .WebService = WebService.Copy
                .PrintService = PrintService.Copy
                .ScanService = ScanService.Copy
                .DistributedScanSetting = DistributedScanSetting.Copy
                .DpwsExtensionSetting = DpwsExtensionSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            ' Children are compared in declaration order, and the first one that reports a
            ' difference ends the check. objInfo must not be Nothing.
            With objInfo
                'WebService
                If (Me.WebService.Equals(.WebService) = False) Then
                    Return False
                End If
                'PrintService
                If (Me.PrintService.Equals(.PrintService) = False) Then
                    Return False
                End If
                'ScanService
                If (Me.ScanService.Equals(.ScanService) = False) Then
                    Return False
                End If
                'Distributed Scan
                If (Me.DistributedScanSetting.Equals(.DistributedScanSetting) = False) Then
                    Return False
                End If
                'DPWS Extension
                If (Me.DpwsExtensionSetting.Equals(.DpwsExtensionSetting) = False) Then
                    Return False
                End If


            End With

            ' Reached only when all five children compare equal.
            Return True
        End Function

#End Region

    End Class
End Namespace
