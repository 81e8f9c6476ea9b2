'******************************************************************************
'*   DataObject for BmlinksSetting
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    '''  BmlinksSetting オブジェクト
    ''' </summary>
    <XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting


#Region " Feild "
        '-------------
        ' Member Feild
        Private myEnableBmlinks As String = ""                                                      ' bmlinks
        Private myEnablePrintSsl As String = ""                                                     ' 印刷用(SSL)
        ''' <summary>
        ''' Port numbers are kept as text, with a default of "1" until set. Nothing in this class
        ''' parses them or checks a port range, so "1" and "01" are stored and compared as different
        ''' values.
        ''' </summary>
        Private mySoapPortNo As String = "1"                                                        ' SOAPポート番号
        Private myTiffPortNo As String = "1"                                                        ' IPP/TIFFポート番号
        Private mySoapSslPortNo As String = "1"                                                     ' SOAP(SSL)ポート番号
        Private myTiffSslPortNo As String = "1"                                                     ' IPP(SSL)/TIFFポート番号
        ''' <summary>
        ''' Both timeouts default to the text "30". This class does not fix their unit; whatever
        ''' reads the setting decides it.
        ''' </summary>
        Private myClientRequestTimeOut As String = "30"                                             ' クライアントリクエストタイムアウト
        Private myClientResponseTimeOut As String = "30"                                            ' クライアントレスポンスタイムアウト
        ''' <summary>
        ''' By convention this holds one of the ADVERTISECACHEMAXAGE_ tokens below, but it starts
        ''' empty, which matches none of them. A new object carries no cache age until one is
        ''' assigned or deserialized.
        ''' </summary>
        Private myAdvertiseCacheMaxAge As String = ""                                               ' アドバタイズのキャッシュ有効時間
        Private myPrintServiceName As String = ""                                                   ' 印刷サービス名称
        Private myFriendlyName As String = ""                                                       ' フレンドリー名称設定
        ''' <summary>
        ''' SetupInfo is created eagerly, so a new object already has one. Copy and Equals
        ''' dereference it with no null check.
        ''' </summary>
        Private mySetupInfo As CSetupInfo = New CSetupInfo()                                        '  セットアップ情報
        ''' <summary>
        ''' Like EnableBmlinks and EnablePrintSsl, this starts as an empty string, which matches
        ''' none of its constants. Every string field starts non-null, so Copy and Equals can call
        ''' methods on each one without a check.
        ''' </summary>
        Private myEnableNotification As String = ""

#End Region

#Region " Property "
        ' Property
        ''' <summary>
        ''' bmlinks
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableBmlinks() As String
            Get
                Return myEnableBmlinks
            End Get
            Set(ByVal Value As String)
                ' The setter takes any string, including Nothing, without checking it against the
                ' constants below. When XmlSerializer fills the object, an element missing from
                ' the XML leaves the field default in place.
                myEnableBmlinks = Value
            End Set
        End Property

        ''' <summary>
        ''' 印刷用(SSL)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnablePrintSsl() As String
            Get
                Return myEnablePrintSsl
            End Get
            Set(ByVal Value As String)
                myEnablePrintSsl = Value
            End Set
        End Property

        ''' <summary>
        ''' SOAPポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SoapPortNo() As String
            Get
                Return mySoapPortNo
            End Get
            Set(ByVal Value As String)
                mySoapPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' IPP/TIFFポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TiffPortNo() As String
            Get
                Return myTiffPortNo
            End Get
            Set(ByVal Value As String)
                myTiffPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' SOAP(SSL)ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SoapSslPortNo() As String
            Get
                Return mySoapSslPortNo
            End Get
            Set(ByVal Value As String)
                ' SOAP over SSL has its own port property, separate from SoapPortNo. Changing one
                ' port does not change the other.
                mySoapSslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' IPP(SSL)/TIFFポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TiffSslPortNo() As String
            Get
                Return myTiffSslPortNo
            End Get
            Set(ByVal Value As String)
                myTiffSslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' クライアントリクエストタイムアウト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ClientRequestTimeOut() As String
            Get
                Return myClientRequestTimeOut
            End Get
            Set(ByVal Value As String)
                myClientRequestTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' クライアントレスポンスタイムアウト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ClientResponseTimeOut() As String
            Get
                Return myClientResponseTimeOut
            End Get
            Set(ByVal Value As String)
                myClientResponseTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' アドバタイズのキャッシュ有効時間
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal Value As String)
                myAdvertiseCacheMaxAge = Value
            End Set
        End Property

        ''' <summary>
        ''' 印刷サービス名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintServiceName() As String
            Get
                Return myPrintServiceName
            End Get
            Set(ByVal Value As String)
                myPrintServiceName = Value
            End Set
        End Property

        ''' <summary>
        ''' フレンドリー名称設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FriendlyName() As String
            Get
                Return myFriendlyName
            End Get
            Set(ByVal Value As String)
                myFriendlyName = Value
            End Set
        End Property

        ''' <summary>
        ''' セットアップ情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SetupInfo() As CSetupInfo
            Get
                Return mySetupInfo
            End Get
            Set(ByVal Value As CSetupInfo)
                ' Assigning Nothing here makes later Copy and Equals calls throw
                ' NullReferenceException at their SetupInfo step.
                mySetupInfo = Value
            End Set
        End Property

        ''' <summary>
		''' 通知
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property EnableNotification() As String
			Get
				Return myEnableNotification
			End Get
			Set(ByVal Value As String)
				' Like every other setter, this stores the value unchecked. Nothing here ties it
				' to NOTIFICATION_ENABLE or NOTIFICATION_DISABLE.
				myEnableNotification = Value
			End Set
		End Property

        ' bmlinksパラメータ
        Public Const BMLINKS_ENABLE As String = "Enable"                                        ' bmlinks(フル機能)
        ''' <summary>
        ''' These are plain strings. Equals compares the stored value ordinally and
        ''' case-sensitively, so "printdisable" would not match this constant.
        ''' </summary>
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"                            ' bmlinks(印刷機能のみ無効)
        Public Const BMLINKS_DISABLE As String = "Disable"                                      ' bmlinks(無効)

        ' 印刷用(SSL)パラメータ
        Public Const PRINTSSL_OFF As String = "Off"                                             ' 印刷用(SSL)(OFF)
        ''' <summary>
        ''' Const members are shared, so XmlSerializer does not write them. Only the public instance
        ''' properties above appear in the serialized BmlinksSetting element.
        ''' </summary>
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"                                     ' 印刷用(SSL)(SSLのみ)
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"                                     ' 印刷用(SSL)(SSL + 平文)

        ' アドバタイズのキャッシュ有効時間パラメータ
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"                             ' 30分
        ''' <summary>
        ''' Cache ages are stored as tokens such as "1Hr", not as minutes. Comparing two ages
        ''' numerically needs a mapping from each token, for example "1Hr" to 60 and "30Min" to 30.
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"                                 ' 1時間
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"                                 ' 3時間
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"                                 ' 6時間
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"                               ' 12時間
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"                               ' 24時間

		'通知
		Public Const NOTIFICATION_ENABLE As String = "Enable"									'有効
		''' <summary>
		''' This holds the same text as BMLINKS_ENABLE. A stored "Enable" does not by itself tell
		''' which setting it belongs to.
		''' </summary>
		Public Const NOTIFICATION_DISABLE As String = "Disable"									'無効
#End Region

#Region " Method "
        '--------------------
        ' Constructor
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '------------------
        ' Public Method
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBmlinksSetting
            ' Copy builds a fresh instance and copies the thirteen properties through their
            ' setters. Strings are immutable, so sharing them between the two objects is harmless.
            ' A property added later must be added here and in Equals, or copies will silently
            ' drop it.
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
                ' SetupInfo is taken through its own Copy method instead of assigning the
                ' reference the original holds. Copy therefore depends on CSetupInfo.Copy for that
                ' part of the result.
                .SetupInfo = Me.SetupInfo.Copy()
                .EnableNotification = Me.EnableNotification
            End With

            Return (obj)
        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean

            ' Equals is declared Overloads, not Overrides, so Object.Equals(Object) and
            ' GetHashCode keep reference semantics. Collections and callers typed as Object will
            ' not use this comparison. Passing Nothing throws NullReferenceException at the first
            ' property access.
            With objInfo
                ' Each step calls String.Equals on this object's value, which is an ordinal,
                ' case-sensitive comparison. The chain returns False at the first property that
                ' differs, so later properties are never checked.
                If Not Me.EnableBmlinks.Equals(.EnableBmlinks) Then
                    Return (False)
                ElseIf Not Me.EnablePrintSsl.Equals(.EnablePrintSsl) Then
                    Return (False)
                ElseIf Not Me.SoapPortNo.Equals(.SoapPortNo) Then
                    ' Ports are compared as text, not numbers. For example, SoapPortNo "80"
                    ' against "080" reaches this branch and returns False even though both parse
                    ' to 80.
                    Return (False)
                ElseIf Not Me.TiffPortNo.Equals(.TiffPortNo) Then
                    Return (False)
                ElseIf Not Me.SoapSslPortNo.Equals(.SoapSslPortNo) Then
                    Return (False)
                ElseIf Not Me.TiffSslPortNo.Equals(.TiffSslPortNo) Then
                    Return (False)
                ElseIf Not Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then
                    ' Timeouts are compared as text too, so "30" and "30 " differ.
                    Return (False)
                ElseIf Not Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then
                    Return (False)
                ElseIf Not Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then
                    Return (False)
                ElseIf Not Me.PrintServiceName.Equals(.PrintServiceName) Then
                    Return (False)
                ElseIf Not Me.FriendlyName.Equals(.FriendlyName) Then
                    Return (False)
                ElseIf Not Me.SetupInfo.Equals(.SetupInfo) Then
                    ' The comparison is handed to CSetupInfo. Which Equals this binds to, and how
                    ' it treats its fields, depends on that class.
                    Return (False)
                ElseIf Not Me.EnableNotification.Equals(.EnableNotification) Then
                    Return (False)
                End If
            End With

            ' This is reached only when all thirteen checks match. Two objects fresh from New()
            ' therefore compare equal, as long as CSetupInfo's Equals treats two new instances as
            ' equal.
            Return (True)
        End Function

        '-------------------
        ' Private Method

#End Region

    End Class

End Namespace
