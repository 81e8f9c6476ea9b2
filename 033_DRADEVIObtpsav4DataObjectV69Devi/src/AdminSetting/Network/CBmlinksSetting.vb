' Holds the BMLinks service settings for XmlSerializer under the type name BmlinksSetting:
' switches, four port numbers, two timeouts, names and a nested setup-info object, all but that
' object kept as strings. The constants give the texts used for the enable switch, the print SSL
' mode, the advertise cache age and the event notification state. Copy rebuilds an instance
' property by property and takes SetupInfo through its own Copy. Equals checks the same thirteen
' values in declaration order and returns False at the first mismatch. It requires objInfo and
' Me's strings to be non-Nothing, and both methods need SetupInfo set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Bmlinksクラス
    ''' </summary>
    <XmlType("BmlinksSetting")> _
    Public Class CBmlinksSetting

        ''' <summary>
        ''' 機能を利用するか（Enable）
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"
        ''' <summary>
        ''' 機能を利用するか（PrintDisable）
        ''' </summary>
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
        ''' <summary>
        ''' 機能を利用するか（Disable）
        ''' </summary>
        Public Const BMLINKS_DISABLE As String = "Disable"
        ''' <summary>
        ''' Print実行時にSSL通信にするか（Off）
        ''' </summary>
        Public Const PRINTSSL_OFF As String = "Off"
        ''' <summary>
        ''' Print実行時にSSL通信にするか（SslOnly）
        ''' </summary>
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"
        ''' <summary>
        ''' Print実行時にSSL通信にするか（SslBoth）
        ''' </summary>
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"
        ''' <summary>
        ''' Advertise cache Max Age（30 Min）
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
        ''' <summary>
        ''' Advertise cache Max Age（1Hr）
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
        ''' <summary>
        ''' Advertise cache Max Age（3Hr）
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
        ''' <summary>
        ''' Advertise cache Max Age（6Hr）
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
        ''' <summary>
        ''' Advertise cache Max Age（12Hr）
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
        ''' <summary>
        ''' Advertise cache Max Age（24Hr）
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"
        ''' <summary>
        ''' EventNotificationの状態（Enable）
        ''' </summary>
        Public Const NOTIFICATION_ENABLE As String = "Enable"
        ''' <summary>
        ''' EventNotificationの状態（Disable）
        ''' </summary>
        Public Const NOTIFICATION_DISABLE As String = "Disable"


        ''' <summary>
        ''' These start empty, so none of them equals any constant above until a value is assigned
        ''' or read from XML.
        ''' </summary>
        Private myEnableBmlinks As String = ""
        Private myEnablePrintSsl As String = ""
        ''' <summary>
        ''' Port numbers are strings with a default of "1". This class has no range check, so text
        ''' such as "70000" or "abc" is stored, copied and compared like any other value.
        ''' </summary>
        Private mySoapPortNo As String = "1"
        Private myTiffPortNo As String = "1"
        Private mySoapSslPortNo As String = "1"
        Private myTiffSslPortNo As String = "1"
        ''' <summary>
        ''' Timeouts default to "30", which the property comments give in seconds. As text, "30" and
        ''' "030" compare unequal in Equals.
        ''' </summary>
        Private myClientRequestTimeOut As String = "30"
        Private myClientResponseTimeOut As String = "30"
        ''' <summary>
        ''' AdvertiseCacheMaxAge holds text like the ADVERTISECACHEMAXAGE_ constants, for example
        ''' "3Hr", and not a bare number.
        ''' </summary>
        Private myAdvertiseCacheMaxAge As String = ""
        Private myPrintServiceName As String = ""
        Private myFriendlyName As String = ""
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into it. Setting SetupInfo to
        ''' Nothing makes both methods throw.
        ''' </summary>
        Private mySetupInfo As New CSetupInfo
        Private myEnableNotification As String = ""


        ''' <summary>
        ''' 機能を利用するか
        ''' </summary>
        Public Property EnableBmlinks() As String
            Get
                Return Me.myEnableBmlinks
            End Get
            Set(ByVal value As String)
                Me.myEnableBmlinks = value
            End Set
        End Property


        ''' <summary>
        ''' Print実行時にSSL通信にするか
        ''' </summary>
        Public Property EnablePrintSsl() As String
            Get
                Return Me.myEnablePrintSsl
            End Get
            Set(ByVal value As String)
                Me.myEnablePrintSsl = value
            End Set
        End Property


        ''' <summary>
        ''' SOAPポート番号(IP)
        ''' </summary>
        Public Property SoapPortNo() As String
            Get
                Return Me.mySoapPortNo
            End Get
            Set(ByVal value As String)
                Me.mySoapPortNo = value
            End Set
        End Property


        ''' <summary>
        ''' TIFFポート番号(IP)
        ''' </summary>
        Public Property TiffPortNo() As String
            Get
                Return Me.myTiffPortNo
            End Get
            Set(ByVal value As String)
                Me.myTiffPortNo = value
            End Set
        End Property


        ''' <summary>
        ''' SOAP(SSL)ポート番号(IP)
        ''' </summary>
        Public Property SoapSslPortNo() As String
            Get
                Return Me.mySoapSslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySoapSslPortNo = value
            End Set
        End Property


        ''' <summary>
        ''' TIFF(SSL)ポート番号(IP)
        ''' </summary>
        Public Property TiffSslPortNo() As String
            Get
                Return Me.myTiffSslPortNo
            End Get
            Set(ByVal value As String)
                Me.myTiffSslPortNo = value
            End Set
        End Property


        ''' <summary>
        ''' クライアント要求タイムアウト(秒)
        ''' </summary>
        Public Property ClientRequestTimeOut() As String
            Get
                Return Me.myClientRequestTimeOut
            End Get
            Set(ByVal value As String)
                Me.myClientRequestTimeOut = value
            End Set
        End Property


        ''' <summary>
        ''' クライアント応答タイムアウト(秒)
        ''' </summary>
        Public Property ClientResponseTimeOut() As String
            Get
                Return Me.myClientResponseTimeOut
            End Get
            Set(ByVal value As String)
                Me.myClientResponseTimeOut = value
            End Set
        End Property


        ''' <summary>
        ''' Advertise Cache Max Age (分)
        ''' </summary>
        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return Me.myAdvertiseCacheMaxAge
            End Get
            Set(ByVal value As String)
                Me.myAdvertiseCacheMaxAge = value
            End Set
        End Property


        ''' <summary>
        ''' Print Service名
        ''' </summary>
        Public Property PrintServiceName() As String
            Get
                Return Me.myPrintServiceName
            End Get
            Set(ByVal value As String)
                Me.myPrintServiceName = value
            End Set
        End Property


        ''' <summary>
        ''' Friendly名
        ''' </summary>
        Public Property FriendlyName() As String
            Get
                Return Me.myFriendlyName
            End Get
            Set(ByVal value As String)
                Me.myFriendlyName = value
            End Set
        End Property


        ''' <summary>
        ''' Setup Info設定項目
        ''' </summary>
        Public Property SetupInfo() As CSetupInfo
            Get
                Return Me.mySetupInfo
            End Get
            Set(ByVal value As CSetupInfo)
                Me.mySetupInfo = value
            End Set
        End Property


        ''' <summary>
        ''' EventNotificationの状態
        ''' </summary>
        ''' <remarks>PrintDisableの場合、設定変更を許可しない。制約はUI上で行っており、
        ''' MFP設定ツール上で制約をかけていないことに注意。</remarks>
        Public Property EnableNotification() As String
            Get
                Return Me.myEnableNotification
            End Get
            Set(ByVal value As String)
                Me.myEnableNotification = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' データコピー.
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CBmlinksSetting
            ' The string properties are assigned directly, which shares the immutable string
            ' instances. Only SetupInfo is taken through its own Copy rather than Me's reference.
            Dim mySample As New CBmlinksSetting
            With mySample
                .EnableBmlinks = Me.EnableBmlinks
                .EnablePrintSsl = Me.EnablePrintSsl
                .SoapPortNo = Me.SoapPortNo
                .TiffPortNo = Me.TiffPortNo
                .SoapSslPortNo = Me.SoapSslPortNo
                .TiffSslPortNo = Me.TiffSslPortNo
                .ClientRequestTimeOut = Me.ClientRequestTimeOut
                .ClientResponseTimeOut = Me.ClientResponseTimeOut
                .AdvertiseCacheMaxAge = Me.AdvertiseCacheMaxAge
                .PrintServiceName = Me.PrintServiceName
                .FriendlyName = Me.FriendlyName
                .SetupInfo = Me.SetupInfo.Copy()
                .EnableNotification = Me.EnableNotification
            End With
            Return mySample
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較するデータクラス</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            ' This Overloads method is chosen only for an argument typed CBmlinksSetting, and an
            ' Object-typed argument gets Object.Equals. objInfo and Me's string values must not be
            ' Nothing, while a Nothing on objInfo's side just gives False.
            With objInfo
                If Not Me.EnableBmlinks.Equals(.EnableBmlinks) Then
                    Return False
                End If

                If Not Me.EnablePrintSsl.Equals(.EnablePrintSsl) Then
                    Return False
                End If

                ' Ports are compared as text, so "80" and "080" differ even though they denote the
                ' same number.
                If Not Me.SoapPortNo.Equals(.SoapPortNo) Then
                    Return False
                End If

                If Not Me.TiffPortNo.Equals(.TiffPortNo) Then
                    Return False
                End If

                If Not Me.SoapSslPortNo.Equals(.SoapSslPortNo) Then
                    Return False
                End If

                If Not Me.TiffSslPortNo.Equals(.TiffSslPortNo) Then
                    Return False
                End If

                If Not Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then
                    Return False
                End If

                If Not Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then
                    Return False
                End If

                If Not Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then
                    Return False
                End If

                If Not Me.PrintServiceName.Equals(.PrintServiceName) Then
                    Return False
                End If

                If Not Me.FriendlyName.Equals(.FriendlyName) Then
                    Return False
                End If

                ' SetupInfo is compared through its own Equals before EnableNotification. A nested
                ' difference therefore returns False without looking at the notification state.
                If Not Me.SetupInfo.Equals(.SetupInfo) Then
                    Return False
                End If

                If Not Me.EnableNotification.Equals(.EnableNotification) Then
                    Return False
                End If
            End With
            ' Reached only when all thirteen values matched.
            Return True
        End Function

    End Class
End Namespace
