' Holds the SMTP mail-receive settings as strings so XmlSerializer can write them under the type
' name MailReceiveSmtp, together with nested authentication and domain-filter objects. Copy builds
' a new instance field by field and calls Copy on the two nested objects, so the result shares no
' mutable sub-object with the source. Equals compares the same fields in the same order. IsEnable
' and IsDsnResult are XmlIgnore Boolean views over the Enable and DsnResult strings. They write
' "On" or "Off", so an Enable that started as "False" takes the "On"/"Off" form once it is written
' through IsEnable.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
''' <summary>
''' メール受信SMTP種別
''' </summary>
<System.xml.serialization.XmlTypeAttribute(TypeName:="MailReceiveSmtp")> _
Public Class CMailReceiveSmtp

#Region " メンバ、プロパティ"

    ''' <summary>
    ''' イネーブル(使用可能であればTrueを設定します)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private myEnable As String = "False"
    ''' <summary>
    ''' イネーブル(使用可能であればTrueを設定します)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to "Off". The property accepts any string, and the constants only name the expected
    ''' values. A field initializer may refer to a constant declared after it, because constants are
    ''' resolved at compile time.
    ''' </summary>
    Private mySslType As String = SslType_Off
    Public Const SslType_Off As String = "Off"

    Public Const SslType_SslOnly As String = "SslOnly"
    Public Const SslType_SslBoth As String = "SslBoth"

    ''' <summary>
    ''' SSL利用種別
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SslType() As String
        Get
            Return mySslType
        End Get
        Set(ByVal value As String)
            mySslType = value
        End Set
    End Property

    ''' <summary>
    ''' Port numbers are kept as text and nothing here checks their range, so "25" and "465" are
    ''' only starting values and a caller may store any string.
    ''' </summary>
    Private myPortNo As String = "25"
    ''' <summary>
    ''' ポート番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal value As String)
            myPortNo = value
        End Set
    End Property

    Private mySslPortNo As String = "465"
    ''' <summary>
    ''' SSLポート番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SslPortNo() As String
        Get
            Return mySslPortNo
        End Get
        Set(ByVal value As String)
            mySslPortNo = value
        End Set
    End Property

    ''' <summary>
    ''' The default of 300 seconds lies inside the documented range, but the setter stores any text
    ''' without checking the range or the 10-second step.
    ''' </summary>
    Private myTimeOut As String = "300"
    ''' <summary>
    ''' 受信時のTimeout秒数(10〜3600秒(10秒刻み))
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal value As String)
            myTimeOut = value
        End Set
    End Property

    ''' <summary>
    ''' Created with the instance so that a new object and Copy never meet a Nothing sub-object.
    ''' Assigning Nothing through the setter would make Copy and Equals throw
    ''' NullReferenceException.
    ''' </summary>
    Private myMailReceiveSmtpAuthentication As New Parameter.CMailReceiveSmtpAuthentication
    ''' <summary>
    ''' SMTP認証
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
        Get
            Return myMailReceiveSmtpAuthentication
        End Get
        Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
            myMailReceiveSmtpAuthentication = value
        End Set
    End Property

    Private myDomainFilter As New Parameter.CMailReceiveSmtpDomainFilter
    ''' <summary>
    ''' ドメインフィルタ設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
        Get
            Return myDomainFilter
        End Get
        Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
            myDomainFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as "On", not in the "True"/"False" form used by Enable. IsDsnResult treats every
    ''' value except "Off" as enabled.
    ''' </summary>
    Private myDsnResult As String = "On"
    ''' <summary>
    ''' DSN返信設定(使用可能であればTrueを設定します)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DsnResult() As String
        Get
            Return myDsnResult
        End Get
        Set(ByVal value As String)
            myDsnResult = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as text, so the 1 to 20 limit is not checked here.
    ''' </summary>
    Private myMaxConnectCount As String = "1"
    ''' <summary>
    ''' 同時接続数(1〜20)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxConnectCount() As String
        Get
            Return myMaxConnectCount
        End Get
        Set(ByVal value As String)
            myMaxConnectCount = value
        End Set
    End Property

#End Region

#Region " Constructor "
    ''' <summary>
    '''  Constructor()
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
    End Sub
#End Region

#Region " Copy/Equals "
    ''' <summary>
    ''' Copy()
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Copy() As CMailReceiveSmtp

        ' The target starts as a default instance, so any field not assigned below keeps its
        ' constructor default instead of the source value.
        Dim objInfo As New CMailReceiveSmtp

        With objInfo
            .Enable = Me.Enable
            .SslType = Me.SslType
            .PortNo = Me.PortNo
            .SslPortNo = Me.SslPortNo
            .TimeOut = Me.TimeOut
            ' Nested objects go through their own Copy, so editing the copy's authentication or
            ' filter leaves the original unchanged. The strings are assigned directly because .NET
            ' strings are immutable.
            .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
            .DomainFilter = Me.DomainFilter.Copy
            .DsnResult = Me.DsnResult
            .MaxConnectCount = Me.MaxConnectCount
        End With

        Return (objInfo)

    End Function

    ''' <summary>
    ''' Equals()
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

        ' Comparison stops at the first mismatch. String.Equals is ordinal and case-sensitive, so
        ' "on" and "On" differ. A Nothing field on this instance throws, while Nothing on
        ' objInfo's side only gives False. objInfo itself must not be Nothing.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return (False)
            If Not Me.SslType.Equals(.SslType) Then Return (False)
            If Not Me.PortNo.Equals(.PortNo) Then Return (False)
            If Not Me.SslPortNo.Equals(.SslPortNo) Then Return (False)
            If Not Me.TimeOut.Equals(.TimeOut) Then Return (False)
            ' Delegates to the nested type's own Equals, so that type decides what counts as equal
            ' here.
            If Not Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then Return (False)
            If Not Me.DomainFilter.Equals(.DomainFilter) Then Return (False)
            If Not Me.DsnResult.Equals(.DsnResult) Then Return (False)
            If Not Me.MaxConnectCount.Equals(.MaxConnectCount) Then Return (False)
        End With

        Return (True)

    End Function
#End Region

#Region "コンバート用特殊変換（Xmlシリアライズ対象除外)"
    ''' <summary>
    ''' イネーブル(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Only the exact texts "Off" and "False" read as False; other values read True.
            ' SslType_Off is used here only for its "Off" text, so changing that constant also
            ' changes how Enable and DsnResult are read and written.
            If Me.myEnable=SslType_Off OrElse Me.myEnable = "False" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes "On" for True and "Off" for False, replacing any stored "True" or "False"
            ' with this form.
            If value Then
                Me.myEnable = "On"
            Else
                Me.myEnable = SslType_Off
            End If
        End Set
    End Property

    ''' <summary>
    ''' DSN返信設定(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsDsnResult() As Boolean
        Get
            ' Only the exact text "Off" reads as False. The Visual Basic = operator treats Nothing
            ' as an empty string, so Nothing, "", "False" and any other text all read as True. For
            ' example, DsnResult "False" gives IsDsnResult True.
            If Me.myDsnResult=SslType_Off Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.myDsnResult = "On"
            Else
                Me.myDsnResult = SslType_Off
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
