' Holds one settings block as text fields plus a nested setup-info object, serialized under the
' XML type name BmlinksSetting. The constructor fills every field with a non-null default, which
' Copy and Equals rely on. Copy rebuilds the object field by field and clones SetupInfo through
' its own Copy. Equals compares the same thirteen properties in order and returns False at the
' first difference. The constants name the texts for the enumerated fields, but the setters accept
' any string.
Option Explicit On
Option Strict On

Namespace AdminSetting.Network

    ''' <summary>
    ''' Bmlinks Settingコントロールハンドル
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"

        ''' <summary>
        ''' PrintDisable
        ''' </summary>
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"

        ''' <summary>
        ''' Disable
        ''' </summary>
        Public Const BMLINKS_DISABLE As String = "Disable"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const PRINTSSL_OFF As String = "Off"

        ''' <summary>
        ''' SslOnly
        ''' </summary>
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"

        ''' <summary>
        ''' SslBoth
        ''' </summary>
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"

        ''' <summary>
        ''' 30Min
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"

        ''' <summary>
        ''' 1Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"

        ''' <summary>
        ''' 3Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"

        ''' <summary>
        ''' 6Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"

        ''' <summary>
        ''' 12Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"

        ''' <summary>
        ''' 24Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"

        ''' <summary>
        ''' 通信許可
        ''' </summary>
        Public Const NOTIFICATION_ENABLE As String = "Enable"

        ''' <summary>
        ''' 通信不許可
        ''' </summary>
        Public Const NOTIFICATION_DISABLE As String = "Disable"

#Region "Public Property"

        ''' <summary>
        ''' Expected to be one of the three BMLINKS_ texts. The constructor leaves it "", which
        ''' matches none of them until a value is set.
        ''' </summary>
        Private myEnableBmlinks As String
        ''' <summary>
        ''' Bmlinksの設定
        ''' </summary>
        Public Property EnableBmlinks() As String
            Get
                Return myEnableBmlinks
            End Get
            Set(ByVal Value As String)
                myEnableBmlinks = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds a PRINTSSL_ text (Off, SslOnly, SslBoth), but starts as "" rather than Off.
        ''' </summary>
        Private myEnablePrintSsl As String
        ''' <summary>
        ''' Bmlinksの設定
        ''' </summary>
        Public Property EnablePrintSsl() As String
            Get
                Return myEnablePrintSsl
            End Get
            Set(ByVal Value As String)
                myEnablePrintSsl = Value
            End Set
        End Property

        ''' <summary>
        ''' Port numbers are kept as strings with no range check. All four default to "1".
        ''' </summary>
        Private mySoapPortNo As String
        ''' <summary>
        ''' SOAPポートNo
        ''' </summary>
        Public Property SoapPortNo() As String
            Get
                Return mySoapPortNo
            End Get
            Set(ByVal Value As String)
                mySoapPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Same text-port rule as SoapPortNo, with the same default of "1".
        ''' </summary>
        Private myTiffPortNo As String
        ''' <summary>
        ''' TIFFポートNo
        ''' </summary>
        Public Property TiffPortNo() As String
            Get
                Return myTiffPortNo
            End Get
            Set(ByVal Value As String)
                myTiffPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' SSL SOAP port, also stored as text with a default of "1".
        ''' </summary>
        Private mySoapSslPortNo As String
        ''' <summary>
        ''' SOAP(SSL)ポートNo
        ''' </summary>
        Public Property SoapSslPortNo() As String
            Get
                Return mySoapSslPortNo
            End Get
            Set(ByVal Value As String)
                mySoapSslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' SSL TIFF port, also stored as text with a default of "1".
        ''' </summary>
        Private myTiffSslPortNo As String
        ''' <summary>
        ''' TIFF(SSL)ポートNo
        ''' </summary>
        Public Property TiffSslPortNo() As String
            Get
                Return myTiffSslPortNo
            End Get
            Set(ByVal Value As String)
                myTiffSslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Timeout value kept as text; the constructor sets "30".
        ''' </summary>
        Private myClientRequestTimeOut As String
        ''' <summary>
        ''' クライアントリクエストタイムアウト
        ''' </summary>
        Public Property ClientRequestTimeOut() As String
            Get
                Return myClientRequestTimeOut
            End Get
            Set(ByVal Value As String)
                myClientRequestTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Also starts at "30". It is compared separately from the request timeout, so the two may
        ''' differ.
        ''' </summary>
        Private myClientResponseTimeOut As String
        ''' <summary>
        ''' クライアントレスポンスタイムアウト
        ''' </summary>
        Public Property ClientResponseTimeOut() As String
            Get
                Return myClientResponseTimeOut
            End Get
            Set(ByVal Value As String)
                myClientResponseTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Expected to be one of the six ADVERTISECACHEMAXAGE_ texts, from "30Min" to "24Hr". The
        ''' default "" is none of them.
        ''' </summary>
        Private myAdvertiseCacheMaxAge As String
        ''' <summary>
        ''' AdvertiseCacheMaxAge
        ''' </summary>
        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal Value As String)
                myAdvertiseCacheMaxAge = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text with a default of "". Equals compares it case-sensitively.
        ''' </summary>
        Private myPrintServiceName As String
        ''' <summary>
        ''' PrintServiceName
        ''' </summary>
        Public Property PrintServiceName() As String
            Get
                Return myPrintServiceName
            End Get
            Set(ByVal Value As String)
                myPrintServiceName = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text with a default of "".
        ''' </summary>
        Private myFriendlyName As String
        ''' <summary>
        ''' FriendlyName
        ''' </summary>
        Public Property FriendlyName() As String
            Get
                Return myFriendlyName
            End Get
            Set(ByVal Value As String)
                myFriendlyName = Value
            End Set
        End Property

        ''' <summary>
        ''' Must stay non-null, because Copy calls SetupInfo.Copy and Equals calls SetupInfo.Equals.
        ''' </summary>
        Private mySetupInfo As Parameter.CSetupInfo
        ''' <summary>
        ''' セットアップ情報
        ''' </summary>
        Public Property SetupInfo() As Parameter.CSetupInfo
            Get
                Return mySetupInfo
            End Get
            Set(ByVal Value As Parameter.CSetupInfo)
                mySetupInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Takes the NOTIFICATION_ texts. NOTIFICATION_ENABLE has the same text as BMLINKS_ENABLE,
        ''' so the two fields can only be told apart by which property holds them.
        ''' </summary>
        Private myEnableNotification As String
        ''' <summary>
        ''' EnableNotification
        ''' </summary>
        Public Property EnableNotification() As String
            Get
                Return myEnableNotification
            End Get
            Set(ByVal Value As String)
                myEnableNotification = Value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' Empty strings here mean no choice has been made yet. They keep Equals from hitting
            ' Nothing on a new instance.
            myEnableBmlinks = ""
            myEnablePrintSsl = ""
            mySoapPortNo = "1"
            myTiffPortNo = "1"
            mySoapSslPortNo = "1"
            myTiffSslPortNo = "1"
            ' Both timeouts start at "30", stored as text.
            myClientRequestTimeOut = "30"
            myClientResponseTimeOut = "30"
            myAdvertiseCacheMaxAge = ""
            myPrintServiceName = ""
            myFriendlyName = ""
            ' A fresh setup-info object per instance, so new instances share none.
            mySetupInfo = New Parameter.CSetupInfo
            myEnableNotification = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CBmlinksSetting
            ' A new instance whose constructor defaults are all replaced below.
            Copy = New CBmlinksSetting
            With Copy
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
                ' Cloned through the nested type's Copy instead of sharing the reference.
                .SetupInfo = Me.SetupInfo.Copy
                .EnableNotification = Me.EnableNotification
            End With
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        Public Overloads Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            ' objInfo must not be Nothing. Each String.Equals is ordinal, so "1hr" does not match
            ' "1Hr".
            With objInfo
                If Me.EnableBmlinks.Equals(.EnableBmlinks) = False Then Return False
                If Me.EnablePrintSsl.Equals(.EnablePrintSsl) = False Then Return False
                If Me.SoapPortNo.Equals(.SoapPortNo) = False Then Return False
                If Me.TiffPortNo.Equals(.TiffPortNo) = False Then Return False
                If Me.SoapSslPortNo.Equals(.SoapSslPortNo) = False Then Return False
                If Me.TiffSslPortNo.Equals(.TiffSslPortNo) = False Then Return False
                If Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) = False Then Return False
                If Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) = False Then Return False
                If Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) = False Then Return False
                If Me.PrintServiceName.Equals(.PrintServiceName) = False Then Return False
                If Me.FriendlyName.Equals(.FriendlyName) = False Then Return False
                ' The nested comparison is delegated to the setup-info type.
                If Me.SetupInfo.Equals(.SetupInfo) = False Then Return False
                If Me.EnableNotification.Equals(.EnableNotification) = False Then Return False
            End With
            ' True only after all thirteen properties matched.
            Return True
        End Function

#End Region

    End Class

End Namespace
