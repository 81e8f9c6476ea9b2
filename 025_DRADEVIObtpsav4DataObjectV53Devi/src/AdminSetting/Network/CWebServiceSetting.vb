' Combines five web-service sections, namely the general web service, printing, scanning,
' distributed scan and the DPWS extension, into one object serialized under the
' "WebServiceSetting" type name. The class holds no values of its own. Copy builds a new instance
' from each section's own Copy, and Equals compares each section through its own Equals in the
' same fixed order, returning False at the first difference. Adding a section means adding it to
' the fields, Copy and Equals together.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ' *********************************************************************************
    '	web service設定オブジェクト定義クラス
    '
    '	機能：web service設定の情報を格納する
    '	補足：
    ' *********************************************************************************
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting

        '**************************************************
        '* メンバ宣言
        Private myWebService As New CWebService
        ''' <summary>
        ''' Every section is created up front, because Copy and Equals call members on each one
        ''' without checking for Nothing.
        ''' </summary>
        Private myPrintService As New CPrintService
        Private myScanService As New CScanService

        'Added.
        Private myDistributedScanSetting As New CDistributedScanSetting
        Private myDpwsExtensionSetting As New CDpwsExtensionSetting

        '**************************************************
        '*プロパティ定義
        Public Property WebService() As CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal Value As CWebService)
                myWebService = Value
            End Set
        End Property

        Public Property PrintService() As CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal Value As CPrintService)
                myPrintService = Value
            End Set
        End Property

        Public Property ScanService() As CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal Value As CScanService)
                myScanService = Value
            End Set
        End Property

        Public Property DistributedScanSetting() As CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal Value As CDistributedScanSetting)
                myDistributedScanSetting = Value
            End Set
        End Property

        Public Property DpwsExtensionSetting() As CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal Value As CDpwsExtensionSetting)
                myDpwsExtensionSetting = Value
            End Set
        End Property

        '**************************************************
        '* メソッド定義

        '***************************************************
        '* Function Name : Copy
        '*
        '* 機能 : オブジェクトのコピーを行う
        '*
        '* 戻り値 : CWebServiceSetting
        '*
        '* 機能説明 : 自身のコピーを行い値を返します
        '*
        '* 備考 : 
        '*
        '***************************************************
        Public Function Copy() As CWebServiceSetting
            ' The sections are assigned through their properties, so the new instance's default
            ' sections are replaced by the copies.
            Dim objInfo As New CWebServiceSetting

            '各基本項目のコピーを行います。
            With objInfo

                ' Each section's own Copy is used, so the result shares no section object with
                ' this instance.
                .WebService = WebService.Copy
                .PrintService = PrintService.Copy
                .ScanService = ScanService.Copy

                'Added.
                .DistributedScanSetting = DistributedScanSetting.Copy
                .DpwsExtensionSetting = DpwsExtensionSetting.Copy

            End With

            Copy = objInfo

        End Function

        '***************************************************
        '* Function Name : Equals
        '*
        '* 機能 : 比較を行う
        '*
        '* 戻り値 : True    比較元と同値である
        '*          False   比較元と異なる値が存在する
        '*
        '* 機能説明 : 比較元と比較を行う
        '*
        '* 備考 : 
        '*
        '***************************************************
        Public Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean

            ' objInfo must not be Nothing, and each of its sections must be non-Nothing too,
            ' because every section's Equals is called without a check.
            With objInfo

                If WebService.Equals(.WebService) = False Then
                    ' Returns at the first section that differs, so the sections after it are not
                    ' compared.
                    Return False
                End If

                If PrintService.Equals(.PrintService) = False Then
                    Return False
                End If

                If ScanService.Equals(.ScanService) = False Then
                    Return False
                End If

                If DistributedScanSetting.Equals(.DistributedScanSetting) = False Then
                    Return False
                End If

                If DpwsExtensionSetting.Equals(.DpwsExtensionSetting) = False Then
                    Return False
                End If

            End With

            ' Reached only when all five sections matched.
            Return True

        End Function

    End Class
End Namespace
