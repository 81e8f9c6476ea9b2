' Bundles five nested service setting objects in auto-implemented properties under one
' serializable node. Construction gives each property a new object; Copy fills a fresh container
' with the nested objects' own copies, and Equals checks the five properties in a fixed order,
' returning False at the first mismatch.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' クラス名:    WebServiceSetting
    ''' </summary>
    ''' <remarks>
    ''' <para>作成情報：2012/11/26</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    <XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting

#Region "プロパティの宣言"
        ''' <summary>WebService設定</summary>
        ''' <remarks></remarks>
        Public Property WebService() As Parameter.CWebService

        ''' <summary>印刷サービス</summary>
        ''' <remarks></remarks>
        Public Property PrintService() As Parameter.CPrintService

        ''' <summary>スキャンサービス</summary>
        ''' <remarks></remarks>
        Public Property ScanService() As Parameter.CScanService

        ''' <summary>分散スキャン設定</summary>
        ''' <remarks></remarks>
        Public Property DistributedScanSetting() As Parameter.CDistributedScanSetting

        ''' <summary>DPWS拡張設定</summary>
        ''' <remarks></remarks>
        Public Property DpwsExtensionSetting() As Parameter.CDpwsExtensionSetting

#End Region

#Region "公開メソッドの宣言"
        ''' <summary>
        ''' コンストラクタ。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each property is filled because Copy and Equals call into every nested object
            ' without a Nothing check; storing Nothing in one later makes both throw.
            Me.WebService = New Parameter.CWebService
            Me.PrintService = New Parameter.CPrintService
            Me.ScanService = New Parameter.CScanService
            Me.DistributedScanSetting = New Parameter.CDistributedScanSetting
            Me.DpwsExtensionSetting = New Parameter.CDpwsExtensionSetting
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebServiceSetting
            ' The fresh container's default nested objects are replaced one by one with copies of
            ' this instance's objects.
            Dim objNew As New CWebServiceSetting
            objNew.WebService = Me.WebService.Copy
            objNew.PrintService = Me.PrintService.Copy
            objNew.ScanService = Me.ScanService.Copy
            objNew.DistributedScanSetting = Me.DistributedScanSetting.Copy
            objNew.DpwsExtensionSetting = Me.DpwsExtensionSetting.Copy
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの比較をします。
        ''' </summary>
        ''' <param name="objInfo">管理者設定WebServiceSettingオブジェクト。 </param>
        ''' <returns>objInfoと同一ならTrue。</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean

            ' objInfo must not be Nothing since its properties are read directly. Each check calls
            ' this instance's nested object with objInfo's counterpart, leaving the meaning of
            ' equality to the nested types.
            Dim _WebServiceSetting As CWebServiceSetting = objInfo

            If Me.WebService.Equals(_WebServiceSetting.WebService) = False Then
                Return False
            End If

            If Me.PrintService.Equals(_WebServiceSetting.PrintService) = False Then
                Return False
            End If

            If Me.ScanService.Equals(_WebServiceSetting.ScanService) = False Then
                Return False
            End If

            If Me.DistributedScanSetting.Equals(_WebServiceSetting.DistributedScanSetting) = False Then
                Return False
            End If

            If Me.DpwsExtensionSetting.Equals(_WebServiceSetting.DpwsExtensionSetting) = False Then
                Return False
            End If

            _WebServiceSetting = Nothing

            ' Reached only when all five nested checks passed.
            Return True
        End Function
#End Region

    End Class
End Namespace
