' Holds the BMLinks network settings of a device as a set of text values plus one nested
' CSetupInfo object. The XmlType attribute names the type "BmlinksSetting", and each public
' property is the value that goes into and out of that XML. The properties store whatever they are
' given. The public constants list the expected values for the enable, print-SSL, cache-age and
' notification fields, but nothing here checks values against them. Copy and the typed Equals both
' go through all thirteen properties in the same order. Copy gives a new instance, and Equals
' compares two instances field by field.
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' bmlinks設定情報
    ''' </summary>
    <XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting

        ''' <summary>
        ''' bmlinks有効
        ''' </summary>
        Private myEnableBmlinks As String = ""
        ''' <summary>
        ''' 印刷でSSLを使用
        ''' </summary>
        Private myEnablePrintSsl As String = ""
        ''' <summary>
        ''' Soapポート番号
        ''' </summary>
        Private mySoapPortNo As String = "1"
        ''' <summary>
        ''' Tiffポート番号
        ''' </summary>
        Private myTiffPortNo As String = "1"
        ''' <summary>
        ''' Soap(SSL使用)ポート番号
        ''' </summary>
        Private mySoapSslPortNo As String = "1"
        ''' <summary>
        ''' Tiff(SSL使用)ポート番号
        ''' </summary>
        Private myTiffSslPortNo As String = "1"
        ''' <summary>
        ''' クライアントリクエストタイムアウト
        ''' </summary>
        Private myClientRequestTimeOut As String = "30"
        ''' <summary>
        ''' 復帰レスポンスタイムアウト
        ''' </summary>
        Private myClientResponseTimeOut As String = "30"
        ''' <summary>
        ''' デバイス情報のキャッシュ時間
        ''' </summary>
        Private myAdvertiseCacheMaxAge As String = ""
        ''' <summary>
        ''' デバイス名称
        ''' </summary>
        Private myPrintServiceName As String = ""
        ''' <summary>
        ''' 本体表示名称
        ''' </summary>
        Private myFriendlyName As String = ""
        ''' <summary>
        ''' Setup情報
        ''' </summary>
        Private mySetupInfo As New CSetupInfo
        ''' <summary>
        ''' JobEndReportNotification通知設定
        ''' </summary>
        Private myEnableNotification As String = ""

        ''' <summary>
        ''' bmlinks有効
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"
        ''' <summary>
        ''' bmlinks有効
        ''' </summary>
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
        ''' <summary>
        ''' bmlinks有効
        ''' </summary>
        Public Const BMLINKS_DISABLE As String = "Disable"
        ''' <summary>
        ''' 印刷でSSLを使用
        ''' </summary>
        Public Const PRINTSSL_OFF As String = "Off"
        ''' <summary>
        ''' 印刷でSSLを使用
        ''' </summary>
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"
        ''' <summary>
        ''' 印刷でSSLを使用
        ''' </summary>
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"
        ''' <summary>
        ''' デバイス情報のキャッシュ時間
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
        ''' <summary>
        ''' デバイス情報のキャッシュ時間
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
        ''' <summary>
        ''' デバイス情報のキャッシュ時間
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
        ''' <summary>
        ''' デバイス情報のキャッシュ時間
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
        ''' <summary>
        ''' デバイス情報のキャッシュ時間
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
        ''' <summary>
        ''' デバイス情報のキャッシュ時間
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"
        ''' <summary>
        ''' JobEndReportNotification通知設定
        ''' </summary>
        Public Const NOTIFICATION_ENABLE As String = "Enable"
        ''' <summary>
        ''' JobEndReportNotification通知設定
        ''' </summary>
        Public Const NOTIFICATION_DISABLE As String = "Disable"



        '   Propertyの定義 
        ''' <summary>
        ''' bmlinks有効
        ''' </summary>
        Public Property EnableBmlinks() As String
            Get
                ' A new instance holds an empty string here, which matches none of BMLINKS_ENABLE,
                ' BMLINKS_PRINTDISABLE or BMLINKS_DISABLE, so empty stays a separate, unset state.
                Return myEnableBmlinks
            End Get
            Set(ByVal value As String)
                ' The setter stores any string, including Nothing. A Nothing on this instance
                ' makes Equals throw a NullReferenceException on its first check. A Nothing only
                ' on the compared instance makes Equals return False.
                myEnableBmlinks = value
            End Set
        End Property
        ''' <summary>
        ''' 印刷でSSLを使用
        ''' </summary>
        Public Property EnablePrintSsl() As String
            Get
                ' The expected values are PRINTSSL_OFF, PRINTSSL_SSLONLY and PRINTSSL_SSLBOTH. The
                ' default is empty, which is none of them.
                Return myEnablePrintSsl
            End Get
            Set(ByVal value As String)
                myEnablePrintSsl = value
            End Set
        End Property
        ''' <summary>
        ''' Soapポート番号
        ''' </summary>
        Public Property SoapPortNo() As String
            Get
                ' Port numbers are kept as text, with "1" on a new instance, and no numeric range
                ' is applied here. Because Equals compares the text, "80" and "080" count as
                ' different settings.
                Return mySoapPortNo
            End Get
            Set(ByVal value As String)
                mySoapPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' Tiffポート番号
        ''' </summary>
        Public Property TiffPortNo() As String
            Get
                ' Also text, with a default of "1"; the same text-comparison rules as SoapPortNo
                ' apply.
                Return myTiffPortNo
            End Get
            Set(ByVal value As String)
                myTiffPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' Soap(SSL使用)ポート番号
        ''' </summary>
        Public Property SoapSslPortNo() As String
            Get
                ' The SSL SOAP port is a separate field from SoapPortNo and does not follow it.
                ' Each field defaults to "1" on its own.
                Return mySoapSslPortNo
            End Get
            Set(ByVal value As String)
                mySoapSslPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' Tiff(SSL使用)ポート番号
        ''' </summary>
        Public Property TiffSslPortNo() As String
            Get
                ' The SSL TIFF port is kept apart from TiffPortNo in the same way, with a default
                ' of "1".
                Return myTiffSslPortNo
            End Get
            Set(ByVal value As String)
                myTiffSslPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' クライアントリクエストタイムアウト
        ''' </summary>
        Public Property ClientRequestTimeOut() As String
            Get
                ' Kept as text with a default of "30". No unit or limit is applied in this class.
                Return myClientRequestTimeOut
            End Get
            Set(ByVal value As String)
                myClientRequestTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' 復帰レスポンスタイムアウト
        ''' </summary>
        Public Property ClientResponseTimeOut() As String
            Get
                ' Also defaults to "30" and is independent of ClientRequestTimeOut.
                Return myClientResponseTimeOut
            End Get
            Set(ByVal value As String)
                myClientResponseTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' デバイス情報のキャッシュ時間
        ''' </summary>
        Public Property AdvertiseCacheMaxAge() As String
            Get
                ' The expected values are the ADVERTISECACHEMAXAGE_ constants, from "30Min" to
                ' "24Hr". A new instance starts empty.
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal value As String)
                myAdvertiseCacheMaxAge = value
            End Set
        End Property
        ''' <summary>
        ''' デバイス名称
        ''' </summary>
        Public Property PrintServiceName() As String
            Get
                ' Free text with no length or character check here. An empty string is the
                ' default.
                Return myPrintServiceName
            End Get
            Set(ByVal value As String)
                myPrintServiceName = value
            End Set
        End Property
        ''' <summary>
        ''' 本体表示名称
        ''' </summary>
        Public Property FriendlyName() As String
            Get
                ' Free text, compared case-sensitively by Equals, so "Printer" and "printer"
                ' differ.
                Return myFriendlyName
            End Get
            Set(ByVal value As String)
                myFriendlyName = value
            End Set
        End Property
        ''' <summary>
        ''' Setup情報
        ''' </summary>
        Public Property SetupInfo() As CSetupInfo
            Get
                ' Returns the held object itself, not a copy. Changes made through it change this
                ' instance.
                Return mySetupInfo
            End Get
            Set(ByVal value As CSetupInfo)
                ' Accepts Nothing. Copy and Equals then throw a NullReferenceException when they
                ' call into SetupInfo on this instance.
                mySetupInfo = value
            End Set
        End Property
        ''' <summary>
        ''' JobEndReportNotification通知設定
        ''' </summary>
        Public Property EnableNotification() As String
            Get
                ' The expected values are NOTIFICATION_ENABLE and NOTIFICATION_DISABLE. The
                ' default is empty.
                Return myEnableNotification
            End Get
            Set(ByVal value As String)
                myEnableNotification = value
            End Set
        End Property

        ''' <summary>
        ''' Overloadsコンストラクタ
        ''' </summary>
        Public Sub New()
            'bmlinks
            myEnableBmlinks = ""
            'PrintSsl
            myEnablePrintSsl = ""
            'Soapポート番号
            mySoapPortNo = "1"
            'Tiffポート番号
            myTiffPortNo = "1"
            'SoapSslポート番号
            mySoapSslPortNo = "1"
            'TiffSslポート番号
            myTiffSslPortNo = "1"
            'クライアントリクエストタイムアウト
            myClientRequestTimeOut = "30"
            '復帰レスポンスタイムアウト
            myClientResponseTimeOut = "30"
            'デバイス情報のキャッシュ時間
            myAdvertiseCacheMaxAge = ""
            'デバイス名称
            myPrintServiceName = ""
            '本体表示名称
            myFriendlyName = ""
            'Setup情報
            mySetupInfo = New CSetupInfo
            'JobEndReportNotification通知設定
            myEnableNotification = ""
        End Sub

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CBmlinksSettingインスタンス</returns>
        Public Function Copy() As CBmlinksSetting
            ' The constructor's defaults are overwritten by every assignment below, so the result
            ' depends only on this instance's current values.
            Dim neworg As New CBmlinksSetting
            With neworg
                ' Strings are immutable in .NET, so sharing the same string objects between the
                ' two instances cannot let a change to one affect the other.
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
                ' SetupInfo is the only reference-typed member. The new instance receives the
                ' result of CSetupInfo.Copy instead of this instance's reference. This call needs
                ' SetupInfo to be non-Nothing.
                .SetupInfo = Me.SetupInfo.Copy
                .EnableNotification = Me.EnableNotification
            End With
            ' The returned instance is separate from this one. Setting a string property on either
            ' one afterwards leaves the other unchanged.
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            ' This is Overloads, not Overrides, so calls through an Object-typed reference still
            ' use inherited reference equality. objInfo must not be Nothing, because reading its
            ' properties inside the With block would throw.
            With objInfo
                'bmlink
                If Not Me.EnableBmlinks.Equals(.EnableBmlinks) Then
                    Return False
                End If
                'PrintSsl
                If Not Me.EnablePrintSsl.Equals(.EnablePrintSsl) Then
                    Return False
                End If
                'Soapポート番号
                If Not Me.SoapPortNo.Equals(.SoapPortNo) Then
                    ' For example, "1" against "1" passes, while "1" against "01" stops the
                    ' comparison with False.
                    Return False
                End If
                'Tiffポート番号
                If Not Me.TiffPortNo.Equals(.TiffPortNo) Then
                    Return False
                End If
                'SoapSslポート番号
                If Not Me.SoapSslPortNo.Equals(.SoapSslPortNo) Then
                    Return False
                End If
                'TiffSslポート番号
                If Not Me.TiffSslPortNo.Equals(.TiffSslPortNo) Then
                    Return False
                End If
                'クライアントリクエストタイムアウト
                If Not Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then
                    Return False
                End If
                '復帰レスポンスタイムアウト
                If Not Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then
                    Return False
                End If
                'デバイス情報のキャッシュ時間
                If Not Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then
                    Return False
                End If
                'デバイス名称
                If Not Me.PrintServiceName.Equals(.PrintServiceName) Then
                    Return False
                End If
                '本体表示名称
                If Not Me.FriendlyName.Equals(.FriendlyName) Then
                    Return False
                End If

                'Setup情報
                If Not Me.SetupInfo.Equals(.SetupInfo) Then
                    Return False
                End If
                'JobEndReportNotification通知設定
                If Not Me.EnableNotification.Equals(.EnableNotification) Then
                    Return False
                End If
            End With
            ' This point is reached only after all thirteen checks pass. The order of checks
            ' decides only which difference ends the scan first, not the result.
            Return True
        End Function

    End Class

End Namespace
