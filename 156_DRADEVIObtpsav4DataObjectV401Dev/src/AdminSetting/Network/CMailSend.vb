' Holds the mail-send settings that XmlSerializer writes under the type name MailSend. The server
' address, ports, sender and reply-to addresses, encryption mode, timeout and flags are strings.
' Verification strength, MDN, authentication, server limit and binary division are nested objects.
' Copy and Equals walk the same field list, deep-copying or delegating to each nested object, so a
' new field has to be added to both or copies and comparisons will skip it. The Is* properties are
' XmlIgnore Boolean views that rely on Visual Basic's implicit String-Boolean conversion, and
' their setters store "True" or "False". EnableEncryption maps the encryption mode string onto a
' Boolean.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
''' <summary>
''' メール送信種別
''' </summary>
<System.xml.serialization.XmlTypeAttribute(TypeName:="MailSend")> _
Public Class CMailSend

#Region "メンバー変数"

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
    ''' Assigning the Boolean False to a String field stores "False" through implicit conversion, so
    ''' the default already has the text form that IsScanSending can read.
    ''' </summary>
    Private myScanSending As String = False
    Public Property ScanSending() As String
        Get
            Return myScanSending
        End Get
        Set(ByVal value As String)
            myScanSending = value
        End Set
    End Property

    ''' <summary>
    ''' The address, port and sender fields start empty and are stored without validation.
    ''' </summary>
    Private myServerAddress As String = ""
    ''' <summary>
    ''' サーバーアドレス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ServerAddress() As String
        Get
            Return myServerAddress
        End Get
        Set(ByVal value As String)
            myServerAddress = value
        End Set
    End Property

    Private myPortNo As String = ""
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

    Private myFrom As String = ""
    ''' <summary>
    ''' FROM
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property From() As String
        Get
            Return myFrom
        End Get
        Set(ByVal value As String)
            myFrom = value
        End Set
    End Property

    Private myReplyTo As String = ""
    ''' <summary>
    ''' REPLY-TO
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReplyTo() As String
        Get
            Return myReplyTo
        End Get
        Set(ByVal value As String)
            myReplyTo = value
        End Set
    End Property

    ''' <summary>
    ''' Created with the instance so that Copy and Equals, which call into it without a Nothing
    ''' check, work on a new object.
    ''' </summary>
    Private myVerificationStrength As New Parameter.CVerificationStrength
    ''' <summary>
    ''' 検証強度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property VerificationStrength() As Parameter.CVerificationStrength
        Get
            Return myVerificationStrength
        End Get
        Set(ByVal value As Parameter.CVerificationStrength)
            myVerificationStrength = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to "Off". EnableEncryption reads any other value as encryption on, including an
    ''' empty string.
    ''' </summary>
    Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
    Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
    Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
    Public Const ENCRYPTIONTYPE_OFF As String = "Off"
    ''' <summary>
    ''' 暗号化設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EncryptionSetting() As String
        Get
            Return myEncryptionSetting
        End Get
        Set(ByVal value As String)
            myEncryptionSetting = value
        End Set
    End Property

    Private mySslTslPortNo As String = ""
    ''' <summary>
    ''' SSL/TLSポート番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SslTslPortNo() As String
        Get
            Return mySslTslPortNo
        End Get
        Set(ByVal value As String)
            mySslTslPortNo = value
        End Set
    End Property

    ''' <summary>
    ''' The same implicit conversion as ScanSending applies, so the default text is "False".
    ''' TotalCounterNotify below follows the same pattern.
    ''' </summary>
    Private myStatusNotify As String = False
    Public Property StatusNotify() As String
        Get
            Return myStatusNotify
        End Get
        Set(ByVal value As String)
            myStatusNotify = value
        End Set
    End Property

    Private myTotalCounterNotify As String = False
    Public Property TotalCounterNotify() As String
        Get
            Return myTotalCounterNotify
        End Get
        Set(ByVal value As String)
            myTotalCounterNotify = value
        End Set
    End Property

    'chg start 08.06.03 MDN を個別定義化------------------------------------------------------------------------------------------
    Private myMdn As New Parameter.CMdn
    'chg end   08.06.03 MDN を個別定義化------------------------------------------------------------------------------------------
    ''' <summary>
    ''' MDN
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Mdn() As Parameter.CMdn
        Get
            Return myMdn
        End Get
        Set(ByVal value As Parameter.CMdn)
            myMdn = value
        End Set
    End Property

    ''' <summary>
    ''' ElementName repeats the property name, so the XML element is named Authentication, the same
    ''' name XmlSerializer would use by default.
    ''' </summary>
    Private myAuthentication As New Parameter.CMailSendAuthentication
    ''' <summary>
    ''' 認証
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.xml.serialization.XmlElementAttribute(ElementName:="Authentication")> _
    Public Property Authentication() As Parameter.CMailSendAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal value As Parameter.CMailSendAuthentication)
            myAuthentication = value
        End Set
    End Property

    'chg start 082805 ボタン種別変更------------------------------------------------------------------------------------------------
    Private myTimeOut As String = SendMode_60sec

    ''' <summary>
    ''' The default timeout "60" comes from SendMode_60sec. The ten constants step by 30 from 30 to
    ''' 300, but TimeOut accepts any string, so they only name the expected choices.
    ''' </summary>
    Public Const SendMode_30sec As String = "30"
    Public Const SendMode_60sec As String = "60"
    Public Const SendMode_90sec As String = "90"
    Public Const SendMode_120sec As String = "120"
    Public Const SendMode_150sec As String = "150"
    Public Const SendMode_180sec As String = "180"
    Public Const SendMode_210sec As String = "210"
    Public Const SendMode_240sec As String = "240"
    Public Const SendMode_270sec As String = "270"
    Public Const SendMode_300sec As String = "300"
    'chg end   082805 ボタン種別変更------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Timeout(秒)(30〜300秒(30秒刻み))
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

    'add start SNo.7 2008.09.12 --------------------------------------------------------------------------------------------------
    Private myServerLimit As New Parameter.CServerLimit
    ''' <summary>
    ''' サーバー制限
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ServerLimit() As Parameter.CServerLimit
        Get
            Return myServerLimit
        End Get
        Set(ByVal value As Parameter.CServerLimit)
            myServerLimit = value
        End Set
    End Property
    'add end   SNo.7 2008.09.12 --------------------------------------------------------------------------------------------------

    'add start SNo.10 2008.09.18 --------------------------------------------------------------------------------------------------
    Private myBinaryDivision As New Parameter.CBinaryDivision
    ''' <summary>
    ''' バイナリ分割
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BinaryDivision() As Parameter.CBinaryDivision
        Get
            Return myBinaryDivision
        End Get
        Set(ByVal value As Parameter.CBinaryDivision)
            myBinaryDivision = value
        End Set
    End Property
    'add end   SNo.10 2008.09.18 --------------------------------------------------------------------------------------------------

#End Region

#Region "Constractor"
    Public Sub New()
    End Sub
#End Region

#Region "Copy/Equals"
    ''' <summary>
    ''' Copy()
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Copy() As CMailSend

        ' The target starts as a default instance, so a field left out of the list below would
        ' silently keep its default value in the copy.
        Dim objInfo As New CMailSend

        'chg start 2008.06.02
        'MDN項目追加
        With objInfo
            .Enable = Me.Enable
            .ScanSending = Me.ScanSending
            .ServerAddress = Me.ServerAddress
            .PortNo = Me.PortNo
            .From = Me.From
            .ReplyTo = Me.ReplyTo
            ' Each nested object is cloned through its own Copy, so editing the copy's
            ' verification, MDN, authentication, limit or division settings leaves this instance
            ' unchanged. The strings are assigned directly.
            .VerificationStrength = Me.VerificationStrength.Copy
            .EncryptionSetting = Me.EncryptionSetting
            .SslTslPortNo = Me.SslTslPortNo
            .StatusNotify = Me.StatusNotify
            .TotalCounterNotify = Me.TotalCounterNotify
            .Mdn = Me.Mdn.Copy
            .Authentication = Me.Authentication.Copy
            .TimeOut = Me.TimeOut
            .ServerLimit = Me.ServerLimit.Copy   'add 2008.08.28
            .BinaryDivision = Me.BinaryDivision.Copy   'add 2008.08.28
        End With
        'chg end   2008.06.02

        Return (objInfo)

    End Function

    ''' <summary>
    ''' Equals()
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CMailSend) As Boolean

        ' Comparison stops at the first differing field. String.Equals is ordinal and
        ' case-sensitive, so "True" and "true" differ. objInfo must not be Nothing. A Nothing
        ' field on this side throws, while a Nothing field on objInfo only gives False.
        With objInfo

            'chg start 2008.06.02
            'MDN項目追加
            If Not Me.Enable.Equals(.Enable) Then Return (False)
            If Not Me.ScanSending.Equals(.ScanSending) Then Return (False)
            If Not Me.ServerAddress.Equals(.ServerAddress) Then Return (False)
            If Not Me.PortNo.Equals(.PortNo) Then Return (False)
            If Not Me.From.Equals(.From) Then Return (False)
            If Not Me.ReplyTo.Equals(.ReplyTo) Then Return (False)
            If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return (False)
            If Not Me.EncryptionSetting.Equals(.EncryptionSetting) Then Return (False)
            If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return (False)
            If Not Me.StatusNotify.Equals(.StatusNotify) Then Return (False)
            If Not Me.TotalCounterNotify.Equals(.TotalCounterNotify) Then Return (False)
            If Not Me.Mdn.Equals(.Mdn) Then Return (False)
            If Not Me.Authentication.Equals(.Authentication) Then Return (False)
            If Not Me.TimeOut.Equals(.TimeOut) Then Return (False)
            If Not Me.ServerLimit.Equals(.ServerLimit) Then Return (False) 'add 2008.08.28
            ' BinaryDivision is compared last, using its own Equals. As with the other nested
            ' members, a Nothing object on this side throws NullReferenceException.
            If Not Me.BinaryDivision.Equals(.BinaryDivision) Then Return (False) 'add 2009.06.03
            'chg end   2008.06.02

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
            ' Uses implicit String-to-Boolean conversion. "True" and "False" parse in any letter
            ' case, a numeric string parses by value ("0" gives False and "1" gives True), and
            ' other text such as "On" throws InvalidCastException.
            Return Me.myEnable
        End Get
        Set(ByVal value As Boolean)
            ' Stores "True" or "False", a text form the getter can read back.
            Me.myEnable = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsScanSending() As Boolean
        Get
            ' Follows the same conversion rules as IsEnable, applied to ScanSending. StatusNotify
            ' and TotalCounterNotify below are read the same way.
            Return Me.myScanSending
        End Get
        Set(ByVal value As Boolean)
            Me.myScanSending = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsStatusNotify() As Boolean
        Get
            Return Me.myStatusNotify
        End Get
        Set(ByVal value As Boolean)
            Me.myStatusNotify = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsTotalCounterNotify() As Boolean
        Get
            Return Me.myTotalCounterNotify
        End Get
        Set(ByVal value As Boolean)
            Me.myTotalCounterNotify = value
        End Set
    End Property

    ''' <summary>
    ''' 暗号化設定(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableEncryption() As Boolean
        Get
            ' Any value except exactly "Off" counts as encrypted. "StartTls" and "UserSslTsl" give
            ' True, and so do an empty or unknown string.
            If Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Setting True leaves the stored mode unchanged, so a mode of "Off" stays "Off" and
            ' EnableEncryption still reads False afterwards. Only EncryptionSetting can select
            ' StartTls or UserSslTsl. Setting False always forces "Off".
            If Not value Then
                Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
