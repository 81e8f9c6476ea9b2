' Groups the WebService, PrintService and ScanService parameter objects into one XmlSerializer
' type named WebServiceSetting; with no XmlElement attributes, each is written under its property
' name. Copy and Equals add no logic of their own: each calls the same method on the three nested
' objects in a fixed order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' WebService設定を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="WebServiceSetting")> _
Public Class CWebServiceSetting

#Region " Property "

        ''' <summary>
        ''' Web Service 設定
        ''' </summary>
        Private myWebService As New Network.Parameter.CWebService
        ''' <summary>
        ''' Web Service 設定
        ''' </summary>
        Public Property WebService() As Network.Parameter.CWebService
            Get
                WebService = myWebService
            End Get
            Set(ByVal Value As Network.Parameter.CWebService)
                ' Stores the given reference, so the object passed in is shared with the caller
                ' rather than copied; the same applies to the two setters below.
                myWebService = Value
            End Set
        End Property

        ''' <summary>
        ''' プリントサービス
        ''' </summary>
        Private myPrintService As New Network.Parameter.CPrintService
        ''' <summary>
        ''' プリントサービス
        ''' </summary>
        Public Property PrintService() As Network.Parameter.CPrintService
            Get
                PrintService = myPrintService
            End Get
            Set(ByVal Value As Network.Parameter.CPrintService)
                myPrintService = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャンサービス
        ''' </summary>
        Private myScanService As New Network.Parameter.CScanService
        ''' <summary>
        ''' スキャンサービス
        ''' </summary>
        Public Property ScanService() As Network.Parameter.CScanService
            Get
                ScanService = myScanService
            End Get
            Set(ByVal Value As Network.Parameter.CScanService)
                myScanService = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CWebServiceSetting

            ' Field initialisers give the new instance fresh nested objects first; the three
            ' assignments then replace them.
            Dim cpy As New CWebServiceSetting

            With cpy
                ' Each nested object is copied through its own Copy instead of being shared by
                ' reference.
                .WebService = WebService.Copy
                .PrintService = PrintService.Copy
                .ScanService = ScanService.Copy
            End With

            Copy = cpy

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean

            ' objInfo must not be Nothing, since reading .WebService from it throws; the nested
            ' Equals calls run in order and the first False ends the check.
            With objInfo

                If WebService.Equals(.WebService) = False Then
                    Return False
                End If

                If PrintService.Equals(.PrintService) = False Then
                    Return False
                End If

                If ScanService.Equals(.ScanService) = False Then
                    Return False
                End If

            End With

            ' Reached only when all three nested comparisons returned True.
            Return True

        End Function

#End Region

End Class
End Namespace
