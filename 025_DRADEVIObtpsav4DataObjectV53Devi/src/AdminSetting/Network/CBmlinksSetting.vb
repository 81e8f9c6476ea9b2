' Holds the BMLinks server settings and serializes them to XML as BmlinksSetting. The settings are
' two enable values, four port numbers, two client timeouts, a cache age, two names, a
' notification switch and a nested CSetupInfo. Public constants hold named string values for the
' enable, print SSL, cache age and notification fields, but the setters do not check against them
' and store any string. Copy builds a new instance field by field, using CSetupInfo.Copy for the
' nested part. Equals compares the same thirteen values in the same order, so each new field must
' be added to the constructor, Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter 

Namespace AdminSetting.Network
#Region "CBmlinksSetting (BmlinksSetting)"
    ''' <summary>
    ''' ネットワーク-Protocol(Server)-BMLinks設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting

        ''' <summary>
        ''' Only the four port numbers and the two timeouts get non-empty defaults ("1" and "30").
        ''' The enable fields, the cache age and the notification switch start empty, which matches
        ''' none of the constants, so code that maps these strings to choices must handle "".
        ''' </summary>
        Public Sub New()
            '初期表示時の画面のデフォルト仕様
            Me.myEnableBmlinks = ""                     'BMLinksスキャン機能設定
            Me.myEnablePrintSsl = ""                    'Print SSL
            Me.mySoapPortNo = "1"                        'SOAP(HTTP)ポート番号
            Me.myTiffPortNo = "1"                        'TIFF(HTTP)ポート番号
            Me.mySoapSslPortNo = "1"                     'SOAP(HTTPS)ポート番号
            Me.myTiffSslPortNo = "1"                     'TIFF(HTTPS)ポート番号
            Me.myClientRequestTimeOut = "30"              'クライアント要求Time-out
            Me.myClientResponseTimeOut = "30"             'クライアント応答Time-out
            Me.myAdvertiseCacheMaxAge = ""              'Advertiseキャッシュ時間
            Me.myPrintServiceName = ""                  'プリントサービス名称
            Me.myFriendlyName = ""                      '装置名称
            ' A new CSetupInfo is created so Copy and Equals can call into SetupInfo on a fresh
            ' instance.
            Me.mySetupInfo = New CSetupInfo             'セットアップ情報
            Me.myEnableNotification = ""                '通知機能
        End Sub

        ''' <summary>
        ''' BMLINKS_ENABLE and NOTIFICATION_ENABLE share the text "Enable", and BMLINKS_DISABLE and
        ''' NOTIFICATION_DISABLE share "Disable". A stored value alone therefore does not show which
        ''' group of constants it came from.
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"                                               'BMLinksスキャン機能設定(Enable)
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"                                   'BMLinksスキャン機能設定(Print Disable)
        Public Const BMLINKS_DISABLE As String = "Disable"                                             'BMLinksスキャン機能設定(Disable)
        Public Const PRINTSSL_OFF As String = "Off"                                                    'Print SSL(Off)
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"                                            'Print SSL(SSL Only)
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"                                            'Print SSL(SSL Both)
        ''' <summary>
        ''' The cache-age values are plain labels; nothing in this class parses them into a time
        ''' span. Comparisons are string comparisons, so "1Hr" and "1hr" count as different.
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"                                    'Advertiseキャッシュ時間(30Min)
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"                                        'Advertiseキャッシュ時間(1Hr)
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"                                        'Advertiseキャッシュ時間(3Hr)
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"                                        'Advertiseキャッシュ時間(6Hr)
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"                                      'Advertiseキャッシュ時間(12Hr)
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"                                      'Advertiseキャッシュ時間(24Hr)
        Public Const NOTIFICATION_ENABLE As String = "Enable"                                          '通知機能(Enable)
        Public Const NOTIFICATION_DISABLE As String = "Disable"                                        '通知機能(Disable)

        ''' <summary>
        ''' Every field except mySetupInfo is a string, port numbers and timeouts included. Numeric
        ''' checks and range limits are left to the code that reads or writes them.
        ''' </summary>
        Private myEnableBmlinks As String                                                              'BMLinksスキャン機能設定
        Private myEnablePrintSsl As String                                                             'Print SSL
        Private mySoapPortNo As String                                                                 'SOAP(HTTP)ポート番号
        Private myTiffPortNo As String                                                                 'TIFF(HTTP)ポート番号
        Private mySoapSslPortNo As String                                                              'SOAP(HTTPS)ポート番号
        Private myTiffSslPortNo As String                                                              'TIFF(HTTPS)ポート番号
        Private myClientRequestTimeOut As String                                                       'クライアント要求Time-out
        Private myClientResponseTimeOut As String                                                      'クライアント応答Time-out
        Private myAdvertiseCacheMaxAge As String                                                       'Advertiseキャッシュ時間
        Private myPrintServiceName As String                                                           'プリントサービス名称
        Private myFriendlyName As String                                                               '装置名称
        Private mySetupInfo As CSetupInfo                                                              'セットアップ情報
        Private myEnableNotification As String                                                         '通知機能

        ''' <summary>
        ''' BMLinksスキャン機能設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnableBmlinks() As String
            Get
                Return Me.myEnableBmlinks
            End Get
            Set(ByVal Value As String)
                ' Any string is stored. A value outside the BMLINKS constants is kept as it is and
                ' later compares unequal to each of them.
                Me.myEnableBmlinks = Value
            End Set
        End Property

        ''' <summary>
        ''' Print SSL
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnablePrintSsl() As String
            Get
                Return Me.myEnablePrintSsl
            End Get
            Set(ByVal Value As String)
                Me.myEnablePrintSsl = Value
            End Set
        End Property

        ''' <summary>
        ''' SOAP(HTTP)ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SoapPortNo() As String
            Get
                Return Me.mySoapPortNo
            End Get
            Set(ByVal Value As String)
                ' The port number is kept as text exactly as given; a non-numeric value is stored
                ' unchanged.
                Me.mySoapPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' TIFF(HTTP)ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TiffPortNo() As String
            Get
                Return Me.myTiffPortNo
            End Get
            Set(ByVal Value As String)
                Me.myTiffPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' SOAP(HTTPS)ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SoapSslPortNo() As String
            Get
                Return Me.mySoapSslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySoapSslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' TIFF(HTTPS)ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TiffSslPortNo() As String
            Get
                Return Me.myTiffSslPortNo
            End Get
            Set(ByVal Value As String)
                Me.myTiffSslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' クライアント要求Time-out
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ClientRequestTimeOut() As String
            Get
                ' Stored as text. The constructor default "30" is returned until a value is set.
                Return Me.myClientRequestTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myClientRequestTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' クライアント応答Time-out
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ClientResponseTimeOut() As String
            Get
                Return Me.myClientResponseTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myClientResponseTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Advertiseキャッシュ時間
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return Me.myAdvertiseCacheMaxAge
            End Get
            Set(ByVal Value As String)
                ' Stays empty until set, which matches none of the ADVERTISECACHEMAXAGE constants.
                Me.myAdvertiseCacheMaxAge = Value
            End Set
        End Property

        ''' <summary>
        ''' プリントサービス名称
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintServiceName() As String
            Get
                Return Me.myPrintServiceName
            End Get
            Set(ByVal Value As String)
                Me.myPrintServiceName = Value
            End Set
        End Property

        ''' <summary>
        ''' 装置名称
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FriendlyName() As String
            Get
                Return Me.myFriendlyName
            End Get
            Set(ByVal Value As String)
                Me.myFriendlyName = Value
            End Set
        End Property

        ''' <summary>
        ''' セットアップ情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SetupInfo() As CSetupInfo
            Get
                ' Returns the held instance, not a copy, so a caller that changes it changes this
                ' setting. Use Copy to get a detached object.
                Return Me.mySetupInfo
            End Get
            Set(ByVal Value As CSetupInfo)
                ' Accepts Nothing, after which Copy and Equals throw a NullReferenceException when
                ' they reach SetupInfo.
                Me.mySetupInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 通知機能
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnableNotification() As String
            Get
                Return Me.myEnableNotification
            End Get
            Set(ByVal Value As String)
                Me.myEnableNotification = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBmlinksSetting
            ' The assignments below overwrite the constructor defaults, so the clone reflects this
            ' instance only.
            Dim cloneInfo As New CBmlinksSetting
            With cloneInfo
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
                ' SetupInfo.Copy keeps the clone from sharing the nested object with this
                ' instance.
                .SetupInfo = Me.SetupInfo.Copy()
                .EnableNotification = Me.EnableNotification
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            ' Each line uses ordinal, case-sensitive String.Equals and returns False at the first
            ' mismatch. objInfo and every string field on this side must not be Nothing, while a
            ' Nothing field on objInfo simply compares unequal.
            With objInfo
                If Not (Me.EnableBmlinks.Equals(.EnableBmlinks)) Then Return (False)
                If Not (Me.EnablePrintSsl.Equals(.EnablePrintSsl)) Then Return (False)
                If Not (Me.SoapPortNo.Equals(.SoapPortNo)) Then Return (False)
                If Not (Me.TiffPortNo.Equals(.TiffPortNo)) Then Return (False)
                If Not (Me.SoapSslPortNo.Equals(.SoapSslPortNo)) Then Return (False)
                If Not (Me.TiffSslPortNo.Equals(.TiffSslPortNo)) Then Return (False)
                If Not (Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut)) Then Return (False)
                If Not (Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut)) Then Return (False)
                If Not (Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge)) Then Return (False)
                If Not (Me.PrintServiceName.Equals(.PrintServiceName)) Then Return (False)
                If Not (Me.FriendlyName.Equals(.FriendlyName)) Then Return (False)
                ' The nested comparison is whatever CSetupInfo.Equals defines. It runs before the
                ' notification field is checked.
                If Not (Me.SetupInfo.Equals(.SetupInfo)) Then Return (False)
                If Not (Me.EnableNotification.Equals(.EnableNotification)) Then Return (False)
            End With
            ' Reached only when all thirteen values matched.
            Return True
        End Function

    End Class
#End Region
End Namespace
