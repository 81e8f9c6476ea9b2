' Holds the BMLinks network settings: mode switches, port numbers, timeouts and names kept as
' text, plus one nested setup-info object. The public constants give the text values expected in
' the mode fields, but no setter checks them, so any text is stored, compared and round-tripped
' through XML. Copy builds a new instance from every member and takes the setup info from its own
' Copy. Equals compares the same thirteen members in declaration order. Field initializer defaults
' are what a new instance carries, and what a deserialized one keeps for any element the XML
' lacks.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' XmlType renames the serialized type to BmlinksSetting. XmlSerializer reads and writes the
    ''' public read/write properties and needs the parameterless New.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting

#Region "コンスト"

        ''' --- 有効/無効 ---
        ''' <summary>有効</summary>
        Public Const BMLINKS_ENABLE As String = "Enable"
        ''' <summary>印刷以外許可</summary>
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
        ''' <summary>無効</summary>
        Public Const BMLINKS_DISABLE As String = "Disable"

        ''' --- 印刷用SSL設定 ---
        ''' <summary>Off</summary>
        Public Const PRINTSSL_OFF As String = "Off"
        ''' <summary>SSLのみ</summary>
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"
        ''' <summary>SSL/非SSL両方</summary>
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"

        ''' --- Advertisement保持時間 ---
        ''' <summary>30分間</summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
        ''' <summary>1時間</summary>
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
        ''' <summary>3時間</summary>
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
        ''' <summary>6時間</summary>
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
        ''' <summary>12時間</summary>
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
        ''' <summary>24時間</summary>
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"

        ''' --- 自動・遠隔操作受信許可 ---
        ''' <summary>許可</summary>
        Public Const NOTIFICATION_ENABLE As String = "Enable"
        ''' <summary>不許可</summary>
        Public Const NOTIFICATION_DISABLE As String = "Disable"

#End Region

#Region "メンバー変数"

        ''' <summary>BMLinksの有効/無効設定</summary>
        ''' <remarks>"Enable", "PrintDisable", "Disable"</remarks>
        Private myEnableBmlinks As String = ""

        ''' <summary>bizHub上の印刷用SSLの設定を表す文字列</summary>
        ''' <remarks>"Off", "SslOnly", "SslBoth"</remarks>
        Private myEnablePrintSsl As String = ""

        ''' <summary>SOAPポート番号</summary>
        Private mySoapPortNo As String = "1"

        ''' <summary>Tiffポート番号</summary>
        Private myTiffPortNo As String = "1"

        ''' <summary>SOAP SSLポート番号</summary>
        Private mySoapSslPortNo As String = "1"

        ''' <summary>Tiff SSLポート番号</summary>
        Private myTiffSslPortNo As String = "1"

        ''' <summary>クライアントのリクエストタイムアウト</summary>
        Private myClientRequestTimeOut As String = "30"

        ''' <summary>クライアントのレスポンスタイムアウト</summary>
        Private myClientResponseTimeOut As String = "30"

        ''' <summary>アドバタイズメントの保持時間</summary>
        ''' <remarks>"30Min", "1Hr", "3Hr", "6Hr", "12Hr", "24Hr"</remarks>
        Private myAdvertiseCacheMaxAge As String = ""

        ''' <summary>PrintServiceに表示するサービス名</summary>
        Private myPrintServiceName As String = ""

        ''' <summary>デバイス名</summary>
        ''' <remarks>デバイスのフレンドリ名称</remarks>
        Private myFriendlyName As String = ""

        ''' <summary>設定情報</summary>
        Private mySetupInfo As CSetupInfo = New CSetupInfo

        ''' <summary>自動・遠隔操作応答可否設定</summary>
        ''' <remarks>"Enable", "Disable"</remarks>
        Private myEnableNotification As String = ""

#End Region

#Region "プロパティ"

        ''' <summary>BMLinksの有効/無効設定</summary>
        ''' <remarks>"Enable", "PrintDisable", "Disable"</remarks>
        Public Property EnableBmlinks() As String
            Get
                ' The stored text is returned unchanged. The text "Enable" and "Disable" is shared
                ' with NOTIFICATION_ENABLE and NOTIFICATION_DISABLE, so the value alone does not
                ' show which field it came from.
                Return myEnableBmlinks
            End Get
            Set(ByVal value As String)
                ' Any text is accepted. A value outside "Enable", "PrintDisable" and "Disable" is
                ' stored and compared like any other.
                myEnableBmlinks = value
            End Set
        End Property

        ''' <summary>bizHub上の印刷用SSLの設定を表す文字列</summary>
        ''' <remarks>"Off", "SslOnly", "SslBoth"</remarks>
        Public Property EnablePrintSsl() As String
            Get
                Return myEnablePrintSsl
            End Get
            Set(ByVal value As String)
                ' Nothing ties this value to the SSL port fields, so setting "Off" leaves
                ' SoapSslPortNo and TiffSslPortNo as they were.
                myEnablePrintSsl = value
            End Set
        End Property

        ''' <summary>SOAPポート番号</summary>
        Public Property SoapPortNo() As String
            Get
                ' Port numbers are text with the default "1". No numeric or range check happens,
                ' so Equals treats "0080" and "80" as different values.
                Return mySoapPortNo
            End Get
            Set(ByVal value As String)
                mySoapPortNo = value
            End Set
        End Property

        ''' <summary>Tiffポート番号</summary>
        Public Property TiffPortNo() As String
            Get
                Return myTiffPortNo
            End Get
            Set(ByVal value As String)
                myTiffPortNo = value
            End Set
        End Property

        ''' <summary>SOAP SSLポート番号</summary>
        Public Property SoapSslPortNo() As String
            Get
                ' The SSL ports are fields separate from the plain ports and keep their own
                ' default "1". Setting one does not change the other.
                Return mySoapSslPortNo
            End Get
            Set(ByVal value As String)
                mySoapSslPortNo = value
            End Set
        End Property

        ''' <summary>Tiff SSLポート番号</summary>
        Public Property TiffSslPortNo() As String
            Get
                Return myTiffSslPortNo
            End Get
            Set(ByVal value As String)
                myTiffSslPortNo = value
            End Set
        End Property

        ''' <summary>クライアントのリクエストタイムアウト</summary>
        Public Property ClientRequestTimeOut() As String
            Get
                ' Both timeouts default to the text "30". They are compared as exact strings, so
                ' "30" and " 30" differ.
                Return myClientRequestTimeOut
            End Get
            Set(ByVal value As String)
                myClientRequestTimeOut = value
            End Set
        End Property

        ''' <summary>クライアントのレスポンスタイムアウト</summary>
        Public Property ClientResponseTimeOut() As String
            Get
                Return myClientResponseTimeOut
            End Get
            Set(ByVal value As String)
                myClientResponseTimeOut = value
            End Set
        End Property

        ''' <summary>アドバタイズメントの保持時間</summary>
        ''' <remarks>"30Min", "1Hr", "3Hr", "6Hr", "12Hr", "24Hr"</remarks>
        Public Property AdvertiseCacheMaxAge() As String
            Get
                ' The expected values are the ADVERTISECACHEMAXAGE constants. The default is empty
                ' text, which is not one of them, and it stays that way until a value is set.
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal value As String)
                myAdvertiseCacheMaxAge = value
            End Set
        End Property

        ''' <summary>PrintServiceに表示するサービス名</summary>
        Public Property PrintServiceName() As String
            Get
                Return myPrintServiceName
            End Get
            Set(ByVal value As String)
                myPrintServiceName = value
            End Set
        End Property

        ''' <summary>デバイス名</summary>
        ''' <remarks>デバイスのフレンドリ名称</remarks>
        Public Property FriendlyName() As String
            Get
                ' Stored and compared as given. FriendlyName and PrintServiceName are independent
                ' fields, and neither is derived from the other.
                Return myFriendlyName
            End Get
            Set(ByVal value As String)
                myFriendlyName = value
            End Set
        End Property

        ''' <summary>設定情報</summary>
        Public Property SetupInfo() As CSetupInfo
            Get
                ' The getter hands out the live setup-info object. Changes made through it alter
                ' this setting, whereas Copy produces a separate one.
                Return mySetupInfo
            End Get
            Set(ByVal value As CSetupInfo)
                ' If Nothing is assigned here, Copy and Equals would throw NullReferenceException
                ' when they call into the setup info.
                mySetupInfo = value
            End Set
        End Property

        ''' <summary>自動・遠隔操作応答可否設定</summary>
        ''' <remarks>"Enable", "Disable"</remarks>
        Public Property EnableNotification() As String
            Get
                ' Set this with NOTIFICATION_ENABLE or NOTIFICATION_DISABLE. Their text equals the
                ' BMLinks mode constants, so either set compiles to the same value.
                Return myEnableNotification
            End Get
            Set(ByVal value As String)
                myEnableNotification = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "機能"

        ''' <summary>
        ''' CBmlinksSetting クラスのインスタンスと同じ情報をもつ、別のCBmlinksSettingクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CBmlinksSetting クラスのインスタンス</returns>
        Public Function Copy() As CBmlinksSetting

            ' New applies the field defaults first. Every assignment below then overwrites them,
            ' so the copy keeps no default where this instance holds another value.
            Dim objInstance As New CBmlinksSetting
            With objInstance
                '==== 情報を取得 ====
                .EnableBmlinks = EnableBmlinks
                .EnablePrintSsl = EnablePrintSsl
                .SoapPortNo = SoapPortNo
                .TiffPortNo = TiffPortNo
                .SoapSslPortNo = SoapSslPortNo
                .TiffSslPortNo = TiffSslPortNo
                .ClientRequestTimeOut = ClientRequestTimeOut
                .ClientResponseTimeOut = ClientResponseTimeOut
                .AdvertiseCacheMaxAge = AdvertiseCacheMaxAge
                .PrintServiceName = PrintServiceName
                .FriendlyName = FriendlyName
                ' Only the setup info is copied through its own Copy. The other members are
                ' immutable strings, so sharing their references cannot let one instance change
                ' the other.
                .SetupInfo = SetupInfo.Copy()
                .EnableNotification = EnableNotification
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCBmlinksSettingクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCBmlinksSettingクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean

            ' objInfo must not be Nothing, and neither may any member of this instance, since each
            ' check calls Equals on this side's value. Checks stop at the first mismatch. For
            ' example, two settings that differ only in TiffPortNo return False at the fourth
            ' check.
            With objInfo
                If Not EnableBmlinks.Equals(.EnableBmlinks) Then
                    Return False
                End If
                If Not EnablePrintSsl.Equals(.EnablePrintSsl) Then
                    Return False
                End If
                If Not SoapPortNo.Equals(.SoapPortNo) Then
                    Return False
                End If
                If Not TiffPortNo.Equals(.TiffPortNo) Then
                    Return False
                End If
                If Not SoapSslPortNo.Equals(.SoapSslPortNo) Then
                    Return False
                End If
                If Not TiffSslPortNo.Equals(.TiffSslPortNo) Then
                    Return False
                End If
                If Not ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then
                    Return False
                End If
                If Not ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then
                    Return False
                End If
                If Not AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then
                    Return False
                End If
                If Not PrintServiceName.Equals(.PrintServiceName) Then
                    Return False
                End If
                If Not FriendlyName.Equals(.FriendlyName) Then
                    Return False
                End If
                ' Setup-info equality is whatever CSetupInfo.Equals decides. As the twelfth check,
                ' it runs only when all earlier text members match.
                If Not SetupInfo.Equals(.SetupInfo) Then
                    Return False
                End If
                ' The notification switch is checked last, after the setup info. A member added to
                ' the class needs its own check here as well as an assignment in Copy.
                If Not EnableNotification.Equals(.EnableNotification) Then
                    Return False
                End If
            End With
            ' Reaching this line means all thirteen members matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
