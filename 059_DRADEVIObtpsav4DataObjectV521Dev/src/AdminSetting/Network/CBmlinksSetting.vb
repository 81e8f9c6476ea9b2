' Holds the BMLINKS network settings as plain strings, plus one nested CSetupInfo object, so that
' XmlSerializer can write and read them under the type name BmlinksSetting. Every value is kept
' exactly as given. The constants list the strings that the enable, SSL, cache-age and
' notification fields are meant to carry, but no setter checks against them. Copy builds a new
' instance field by field and takes CSetupInfo's own Copy. Equals compares the same thirteen
' values in the same order, so a field added to the class has to be added to both methods, or
' copies stop comparing equal.
Namespace AdminSetting.Network
''' <summary>
''' BMLINKS設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType("BmlinksSetting")> _
Public Class CBmlinksSetting


    ''' <summary>
    ''' Texts for EnableBmlinks: fully on, print disabled, or off. The property accepts any text, so
    ''' nothing here forces one of these three.
    ''' </summary>
    Public Const BMLINKS_ENABLE As String = "Enable"
    Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
    Public Const BMLINKS_DISABLE As String = "Disable"
    ''' <summary>
    ''' Texts for EnablePrintSsl: no SSL, SSL only, or both plain and SSL.
    ''' </summary>
    Public Const PRINTSSL_OFF As String = "Off"
    Public Const PRINTSSL_SSLONLY As String = "SslOnly"
    Public Const PRINTSSL_SSLBOTH As String = "SslBoth"
    ''' <summary>
    ''' Texts for AdvertiseCacheMaxAge. They are labels rather than numbers, so a value such as
    ''' "1Hr" is matched as exact text and cannot be compared or ordered numerically.
    ''' </summary>
    Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
    Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
    Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
    Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
    Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
    Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"

    ''' <summary>
    ''' Texts for EnableNotification. They share their wording with BMLINKS_ENABLE and
    ''' BMLINKS_DISABLE but are separate names, so either pair matches the same stored value.
    ''' </summary>
    Public Const NOTIFICATION_ENABLE As String = "Enable"
    Public Const NOTIFICATION_DISABLE As String = "Disable"

    ''' <summary>
    ''' BMLINKS有効無効設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnableBmlinks As String = ""
    ''' <summary>
    ''' Starts empty, which matches none of the BMLINKS_ constants until a value is loaded or set.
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
    ''' Bmlinksポート暗号持続
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnablePrintSsl As String = ""
    Public Property EnablePrintSsl() As String
        Get
            Return Me.myEnablePrintSsl
        End Get
        Set(ByVal value As String)
            Me.myEnablePrintSsl = value
        End Set
    End Property
    ''' <summary>
    ''' Bmlinks用AcceptPort SOAP over TCP番号設定
    ''' </summary>
    ''' <remarks></remarks>
    Private mySoapPortNo As String = "1"
    ''' <summary>
    ''' The four port numbers are kept as text with a default of "1". No range or numeric check is
    ''' made here, so a caller that needs an integer has to parse the text and deal with bad input
    ''' itself.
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
    ''' Bmlinks用AcceptPort複合機検索ポート番号設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myTiffPortNo As String = "1"
    Public Property TiffPortNo() As String
        Get
            Return Me.myTiffPortNo
        End Get
        Set(ByVal value As String)
            Me.myTiffPortNo = value
        End Set
    End Property
    ''' <summary>
    ''' Bmlinks用AcceptPort SSL 暗号化Soap ポート番号設定
    ''' </summary>
    ''' <remarks></remarks>
    Private mySoapSslPortNo As String = "1"
    Public Property SoapSslPortNo() As String
        Get
            Return Me.mySoapSslPortNo
        End Get
        Set(ByVal value As String)
            Me.mySoapSslPortNo = value
        End Set
    End Property

    ''' <summary>
    ''' Bmlinks用SSL 暗号化複合機検索ポート番号設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myTiffSslPortNo As String = "1"
    Public Property TiffSslPortNo() As String
        Get
            Return Me.myTiffSslPortNo
        End Get
        Set(ByVal value As String)
            Me.myTiffSslPortNo = value
        End Set
    End Property

    ''' <summary>
    ''' Bmlinks用クライアントリクエストタイムアウト設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myClientRequestTimeOut As String = "30"
    ''' <summary>
    ''' Both client timeouts default to the text "30" and, like the ports, are stored unparsed.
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
    ''' Bmlinks用クライアントレスポンスタイムアウト設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myClientResponseTimeOut As String = "30"
    Public Property ClientResponseTimeOut() As String
        Get
            Return Me.myClientResponseTimeOut
        End Get
        Set(ByVal value As String)
            Me.myClientResponseTimeOut = value
        End Set
    End Property
    ''' <summary>
    ''' アドバタイズキャッシュ上限値
    ''' </summary>
    ''' <remarks></remarks>
    Private myAdvertiseCacheMaxAge As String = ""
    ''' <summary>
    ''' Starts empty rather than at one of the ADVERTISECACHEMAXAGE_ labels.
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
    ''' プリントサービス名
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrintServiceName As String = ""
    Public Property PrintServiceName() As String
        Get
            Return Me.myPrintServiceName
        End Get
        Set(ByVal value As String)
            Me.myPrintServiceName = value
        End Set
    End Property

    ''' <summary>
    ''' フレンドリ名
    ''' </summary>
    ''' <remarks></remarks>
    Private myFriendlyName As String = ""
    Public Property FriendlyName() As String
        Get
            Return Me.myFriendlyName
        End Get
        Set(ByVal value As String)
            Me.myFriendlyName = value
        End Set
    End Property

    ''' <summary>
    ''' 機器設定
    ''' </summary>
    ''' <remarks></remarks>
    Private mySetupInfo As New Parameter.CSetupInfo
    ''' <summary>
    ''' Created along with the instance so that Copy and Equals, which call into this object, work
    ''' on a fresh instance. If it is set to Nothing, both of those methods raise
    ''' NullReferenceException.
    ''' </summary>
    Public Property SetupInfo() As Parameter.CSetupInfo
        Get
            Return Me.mySetupInfo
        End Get
        Set(ByVal value As Parameter.CSetupInfo)
            Me.mySetupInfo = value
        End Set
    End Property
    ''' <summary>
    ''' 更新通知
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnableNotification As String = ""
    Public Property EnableNotification() As String
        Get
            Return Me.myEnableNotification
        End Get
        Set(ByVal value As String)
            Me.myEnableNotification = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CBmlinksSetting
        ' Strings are immutable, so assigning them to the new object shares nothing that can
        ' change.
        Dim newObj As New CBmlinksSetting
        With newObj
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
            ' SetupInfo is the only reference-type field, so it gets the result of its own Copy
            ' rather than the same reference.
            .SetupInfo = Me.SetupInfo.Copy
            .EnableNotification = Me.EnableNotification
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
        ' Checks the fields in declaration order and returns False at the first one that differs.
        ' String.Equals is ordinal and case-sensitive, so "enable" and "Enable" count as
        ' different. If objInfo is Nothing, or any string field on this instance is Nothing, a
        ' NullReferenceException is raised; a Nothing string on objInfo's side only gives False.
        With objInfo
            If Not Me.EnableBmlinks.Equals(.EnableBmlinks) Then
                Return False
            ElseIf Not Me.EnablePrintSsl.Equals(.EnablePrintSsl) Then
                Return False
            ElseIf Not Me.SoapPortNo.Equals(.SoapPortNo) Then
                Return False
            ElseIf Not Me.TiffPortNo.Equals(.TiffPortNo) Then
                Return False
            ElseIf Not Me.SoapSslPortNo.Equals(.SoapSslPortNo) Then
                Return False
            ElseIf Not Me.TiffSslPortNo.Equals(.TiffSslPortNo) Then
                Return False
            ElseIf Not Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then
                Return False
            ElseIf Not Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then
                Return False
            ElseIf Not Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then
                Return False
            ElseIf Not Me.PrintServiceName.Equals(.PrintServiceName) Then
                Return False
            ElseIf Not Me.FriendlyName.Equals(.FriendlyName) Then
                Return False
            ElseIf Not Me.SetupInfo.Equals(.SetupInfo) Then
                Return False
            ElseIf Not Me.EnableNotification.Equals(.EnableNotification) Then
                Return False
            Else
                ' Reached only when all thirteen values matched.
                Return True
            End If
        End With
    End Function

End Class
End Namespace
