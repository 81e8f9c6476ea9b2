' Groups five web service parameter objects (general web service, print, scan, distributed scan
' and DPWS extension) into one node that XmlSerializer writes as WebServiceSetting. Each child is
' created when the object is built. Copy builds a deep copy by asking each child for its own Copy.
' Equals compares the children in a fixed order and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting
        ''' <summary>
        ''' Field initializers run on every New, including the one XmlSerializer uses, so no child
        ''' starts as Nothing unless a setter later assigns Nothing.
        ''' </summary>
        Private myWebService As New Parameter.CWebService

        Private myPrintService As New Parameter.CPrintService

        Private myScanService As New Parameter.CScanService

        Private myDistributedScanSetting As New Parameter.CDistributedScanSetting


        Private myDpwsExtensionSetting As New Parameter.CDpwsExtensionSetting


        Public Property WebService() As Parameter.CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal value As Parameter.CWebService)
                myWebService = value
            End Set
        End Property

        Public Property PrintService() As Parameter.CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal value As Parameter.CPrintService)
                myPrintService = value
            End Set
        End Property

        Public Property ScanService() As Parameter.CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal value As Parameter.CScanService)
                myScanService = value
            End Set
        End Property


        Public Property DistributedScanSetting() As Parameter.CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal value As Parameter.CDistributedScanSetting)
                myDistributedScanSetting = value
            End Set
        End Property

        Public Property DpwsExtensionSetting() As Parameter.CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal value As Parameter.CDpwsExtensionSetting)
                myDpwsExtensionSetting = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds a fresh instance and then replaces its default children with copies, so the
        ''' result shares no child object with this one. If any child is Nothing, Copy throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CWebServiceSetting
            Dim objInfo As New CWebServiceSetting()

            With objInfo
                .WebService = WebService.Copy()
                .PrintService = PrintService.Copy()
                .ScanService = ScanService.Copy()
                .DistributedScanSetting = DistributedScanSetting.Copy()
                .DpwsExtensionSetting = DpwsExtensionSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads leaves Object.Equals(Object) in place; this typed version runs only when the
        ''' argument's static type is CWebServiceSetting. objInfo and every child must be
        ''' non-Nothing, and each child's own Equals decides its part.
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
            Return True
        End Function


    End Class

End Namespace
