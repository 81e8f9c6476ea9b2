' Keeps thirteen settings, twelve as strings and one as a nested CSetupInfo, in a shape
' XmlSerializer reads and writes under the type name BmlinksSetting. The constructor fills every
' string and creates the nested object, so Copy and Equals can dereference each member on a new
' instance. Copy rebuilds an instance property by property, taking CSetupInfo from its own Copy,
' and Equals checks the same thirteen members in the same order. Setters store text unchanged; the
' constants name option strings, but no setter checks against them.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' Bmlinks設定
    ''' </summary>
    <XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting
#Region "定数"
        ''' <summary>
        ''' Three states for EnableBmlinks, yet the constructor leaves that field "" instead of
        ''' picking one, so callers can meet a fourth, empty value.
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
        Public Const BMLINKS_DISABLE As String = "Disable"

        ''' <summary>
        ''' Options for EnablePrintSsl; as with EnableBmlinks, the default is "", none of these.
        ''' </summary>
        Public Const PRINTSSL_OFF As String = "Off"
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"

        ''' <summary>
        ''' Cache ages are labels such as "30Min" or "24Hr", not numbers, so they compare only as
        ''' exact text and code that needs a duration has to map each label itself.
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"

        ''' <summary>
        ''' Enable/Disable pair for EnableNotification, whose default is again "" rather than either
        ''' value.
        ''' </summary>
        Public Const NOTIFICATION_ENABLE As String = "Enable"
        Public Const NOTIFICATION_DISABLE As String = "Disable"

#End Region

#Region "変数"
        Private myEnableBmlinks As String
        Private myEnablePrintSsl As String
        ''' <summary>
        ''' Port numbers are text; the constructor gives all four the literal "1", and no setter
        ''' checks the range or even that the text is numeric.
        ''' </summary>
        Private mySoapPortNo As String
        Private myTiffPortNo As String
        Private mySoapSslPortNo As String
        Private myTiffSslPortNo As String
        ''' <summary>
        ''' Both timeouts default to the text "30" and, like the ports, are never parsed in this
        ''' class.
        ''' </summary>
        Private myClientRequestTimeOut As String
        Private myClientResponseTimeOut As String
        Private myAdvertiseCacheMaxAge As String
        Private myPrintServiceName As String
        Private myFriendlyName As String
        ''' <summary>
        ''' Created in the constructor; Copy and Equals dereference it, so replacing it with Nothing
        ''' makes both throw NullReferenceException.
        ''' </summary>
        Private mySetupInfo As Parameter.CSetupInfo
        Private myEnableNotification As String

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' BMLinks設定
        ''' </summary>
        Public Property EnableBmlinks() As String
            Get
                ' Returns whatever was last stored, which is "" on a new instance rather than one
                ' of the BMLINKS_ constants.
                Return Me.myEnableBmlinks
            End Get
            Set(ByVal value As String)
                Me.myEnableBmlinks = value
            End Set
        End Property

        ''' <summary>
        ''' PrintSSL設定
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
        ''' SoapPortNo
        ''' </summary>
        Public Property SoapPortNo() As String
            Get
                ' Returned as stored; a caller needing an integer must parse it and be ready for
                ' text that is empty or not numeric.
                Return Me.mySoapPortNo
            End Get
            Set(ByVal value As String)
                Me.mySoapPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' TiffPortNo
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
        ''' SoapSslPortNo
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
        ''' TiffSslPortNo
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
        ''' クライアントリクエストタイムアウト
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
        ''' クライアントレスポンスタイムアウト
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
        ''' AdvertiseCacheMaxAge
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
        ''' プリントサービス名称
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
        ''' friendly名称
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
        ''' The setter keeps the given reference, so caller and this object share one CSetupInfo
        ''' until Copy is used.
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
        ''' NOTIFICATION_ENABLE and NOTIFICATION_DISABLE name its two options, but any string,
        ''' including "", is stored as given.
        ''' </summary>
        Public Property EnableNotification() As String
            Get
                Return Me.myEnableNotification
            End Get
            Set(ByVal value As String)
                Me.myEnableNotification = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer runs this parameterless constructor before reading elements, so an element
        ''' missing from the XML keeps the default set here, e.g. a document without SoapPortNo
        ''' yields "1".
        ''' </summary>
        Public Sub New()
            Me.myEnableBmlinks = ""
            Me.myEnablePrintSsl = ""
            Me.mySoapPortNo = "1"
            Me.myTiffPortNo = "1"
            Me.mySoapSslPortNo = "1"
            Me.myTiffSslPortNo = "1"
            Me.myClientRequestTimeOut = "30"
            Me.myClientResponseTimeOut = "30"
            Me.myAdvertiseCacheMaxAge = ""
            Me.myPrintServiceName = ""
            Me.myFriendlyName = ""
            Me.mySetupInfo = New Parameter.CSetupInfo()
            Me.myEnableNotification = ""
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CBmlinksSetting
            ' New sets every default first and each assignment below overwrites one, so a member
            ' added to the class but left out here keeps its default in the copy.
            Dim obj As New CBmlinksSetting
            With obj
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
                ' Copy without parentheses is the same call as Copy() in Visual Basic; the result
                ' holds what CSetupInfo.Copy returns instead of this object's reference.
                .SetupInfo = Me.SetupInfo.Copy
                .EnableNotification = Me.EnableNotification
            End With
            Return obj
        End Function
#End Region


#Region "比較"

        ''' <summary>
        ''' Each string is compared with String.Equals, ordinal and case-sensitive, so "Enable"
        ''' against "enable" is unequal. The typed parameter means this is not an override of
        ''' Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean

            ' objInfo must not be Nothing; a Nothing string on Me throws, while Nothing only on
            ' objInfo's side simply returns False for that member.
            With objInfo
                'BMLinks設定
                If Not Me.EnableBmlinks.Equals(.EnableBmlinks) Then
                    ' Returns at the first mismatch, so later members, SetupInfo among them, are
                    ' not compared.
                    Return False
                End If

                'PrintSSL設定
                If Not Me.EnablePrintSsl.Equals(.EnablePrintSsl) Then
                    Return False
                End If

                'SOAPポート番号
                If Not Me.SoapPortNo.Equals(.SoapPortNo) Then
                    Return False
                End If

                'TIFFポート番号
                If Not Me.TiffPortNo.Equals(.TiffPortNo) Then
                    Return False
                End If

                'SOAP SSLポート番号
                If Not Me.SoapSslPortNo.Equals(.SoapSslPortNo) Then
                    Return False
                End If

                'TIFF SSLポート番号
                If Not Me.TiffSslPortNo.Equals(.TiffSslPortNo) Then
                    Return False
                End If

                'リクエストタイムアウト
                If Not Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then
                    Return False
                End If

                'レスポンスタイムアウト
                If Not Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then
                    Return False
                End If

                'AdvertiseCacheMaxAge
                If Not Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then
                    Return False
                End If

                'プリントサービス名称
                If Not Me.PrintServiceName.Equals(.PrintServiceName) Then
                    Return False
                End If

                'フレンドリ名称
                If Not Me.FriendlyName.Equals(.FriendlyName) Then
                    Return False
                End If

                'SetupInfo
                If Not Me.SetupInfo.Equals(.SetupInfo) Then
                    ' False here comes from CSetupInfo's own Equals, which decides what matching
                    ' means for that type.
                    Return False
                End If

                'Notificationの有効
                If Not Me.EnableNotification.Equals(.EnableNotification) Then
                    Return False
                End If
            End With

            ' Reached only when all thirteen members matched.
            Return True
        End Function

#End Region
    End Class
End Namespace
