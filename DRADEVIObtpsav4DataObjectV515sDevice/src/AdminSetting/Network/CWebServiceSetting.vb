' Holds five parameter objects from the Parameter namespace (web, print, scan, distributed scan
' and DPWS extension) as one node that XmlSerializer writes under the type name WebServiceSetting.
' Each field is created with New, so a fresh instance has no Nothing in any slot. Copy and Equals
' walk the five parameters in the same order and hand each one to that parameter's own Copy or
' Equals. Adding a sixth parameter therefore means updating the field, the property, Copy and
' Equals together.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting

#Region "定数定義"

#End Region

#Region "変数定義"

        ''' <summary>
        ''' Each field starts with its own new instance. The setters below store the given reference
        ''' without copying it, so after a set this object and the caller share the same parameter
        ''' instance.
        ''' </summary>
        Private myWebService As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebService
        Private myPrintService As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CPrintService
        Private myScanService As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CScanService
        Private myDistributedScanSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDistributedScanSetting
        Private myDpwsExtensionSetting As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting

#End Region

#Region "プロパティ"

        Public Property WebService() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CWebService)
                myWebService = Value
            End Set
        End Property

        Public Property PrintService() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CPrintService)
                myPrintService = Value
            End Set
        End Property

        Public Property ScanService() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CScanService)
                myScanService = Value
            End Set
        End Property

        Public Property DistributedScanSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDistributedScanSetting)
                myDistributedScanSetting = Value
            End Set
        End Property

        Public Property DpwsExtensionSetting() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDpwsExtensionSetting)
                myDpwsExtensionSetting = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        Public Sub New()
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' Builds a new instance and replaces each of its default parameter objects with the result
        ''' of that parameter's Copy. At this level the new instance shares no references with this
        ''' one. If any property was set to Nothing, calling Copy on it throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CWebServiceSetting
            Dim wkObj As New CWebServiceSetting
            With wkObj

                .WebService = WebService.Copy
                .PrintService = PrintService.Copy
                .ScanService = ScanService.Copy
                .DistributedScanSetting = DistributedScanSetting.Copy
                .DpwsExtensionSetting = DpwsExtensionSetting.Copy

            End With
            Return wkObj
        End Function

        ''' <summary>
        ''' Overloads adds a typed Equals beside Object.Equals instead of overriding it, so a caller
        ''' holding the value as Object gets the inherited Object.Equals. Parameters are compared in
        ''' declaration order, and the first mismatch returns False. A Nothing argument, or a
        ''' Nothing property on this side, throws NullReferenceException.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean

            With objInfo

                If Not WebService.Equals(.WebService) Then
                    Return False
                End If

                If Not PrintService.Equals(.PrintService) Then
                    Return False
                End If

                If Not ScanService.Equals(.ScanService) Then
                    Return False
                End If

                If Not DistributedScanSetting.Equals(.DistributedScanSetting) Then
                    Return False
                End If

                If Not DpwsExtensionSetting.Equals(.DpwsExtensionSetting) Then
                    Return False
                End If

            End With

            ' Reached only when all five parameter Equals calls returned True.
            Return True
        End Function
#End Region

    End Class
End Namespace
