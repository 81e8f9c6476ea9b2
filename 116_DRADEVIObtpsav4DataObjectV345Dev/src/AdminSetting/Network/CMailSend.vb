' Holds the SMTP mail-sending settings as an XML-serializable object whose flags, ports and
' timeout are all stored as strings. Copy and Equals go through the same fifteen properties in the
' same order, and hand the four nested objects (Mdn, Authentication, ServerLimit, BinaryDivision)
' to those objects' own Copy and Equals. The Boolean wrappers in the compatibility region read and
' write the same backing strings through CBool and Boolean.ToString, and XmlIgnore keeps them out
' of the XML, so only the string form is persisted. EnableEncryption is worked out from
' EncryptionSetting rather than stored.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  '''   Mail Send.
  ''' </summary>
  <XmlType(TypeName:="MailSend")> _
  Public Class CMailSend

#Region " Constants "

    ''' <summary>
    '''   Encryption Type - UserSslTsl.
    ''' </summary>
    Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
    ''' <summary>
    '''   Encryption Type - StartTls.
    ''' </summary>
    Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
    ''' <summary>
    '''   Encryption Type - OFF.
    ''' </summary>
    Public Const ENCRYPTIONTYPE_OFF As String = "Off"

    ''' <summary>
    '''   Send Mode - 30seconds.
    ''' </summary>
    Public Const SendMode_30sec As String = "30"
    ''' <summary>
    '''   Send Mode - 60seconds.
    ''' </summary>
    Public Const SendMode_60sec As String = "60"
    ''' <summary>
    '''   Send Mode - 90seconds.
    ''' </summary>
    Public Const SendMode_90sec As String = "90"
    ''' <summary>
    '''   Send Mode - 120seconds.
    ''' </summary>
    Public Const SendMode_120sec As String = "120"
    ''' <summary>
    '''   Send Mode - 150seconds.
    ''' </summary>
    Public Const SendMode_150sec As String = "150"
    ''' <summary>
    '''   Send Mode - 180seconds.
    ''' </summary>
    Public Const SendMode_180sec As String = "180"
    ''' <summary>
    '''   Send Mode - 210seconds.
    ''' </summary>
    Public Const SendMode_210sec As String = "210"
    ''' <summary>
    '''   Send Mode - 240seconds.
    ''' </summary>
    Public Const SendMode_240sec As String = "240"
    ''' <summary>
    '''   Send Mode - 270seconds.
    ''' </summary>
    Public Const SendMode_270sec As String = "270"
    ''' <summary>
    '''   Send Mode - 300seconds.
    ''' </summary>
    Public Const SendMode_300sec As String = "300"

#End Region

#Region " Properties "

    ''' <summary>
    ''' Starts as the literal "False", the same text False.ToString gives, so IsEnable reads False
    ''' on a new object; the setter takes any string, but IsEnable can convert only text that CBool
    ''' accepts.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    '''   Is Use Mail Send Service.
    ''' </summary>
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal Value As String)
        myEnable = Value
      End Set
    End Property

    ''' <summary>
    ''' Starts as "False"; IsScanSending converts this text with CBool, so it must stay convertible
    ''' text for that wrapper to work.
    ''' </summary>
    Private myScanSending As String = False.ToString
    ''' <summary>
    '''   Is Scan Send.
    ''' </summary>
    Public Property ScanSending() As String
      Get
        Return myScanSending
      End Get
      Set(ByVal Value As String)
        myScanSending = Value
      End Set
    End Property

    Private myServerAddress As String = ""
    ''' <summary>
    '''   SMTP Server Address.
    ''' </summary>
    Public Property ServerAddress() As String
      Get
        Return myServerAddress
      End Get
      Set(ByVal Value As String)
        myServerAddress = Value
      End Set
    End Property

    ''' <summary>
    ''' Kept as text, so "25" and "025" are different values to Equals even though they name the
    ''' same port number.
    ''' </summary>
    Private myPortNo As String = ""
    ''' <summary>
    '''   SMTP Server Port Number.
    ''' </summary>
    Public Property PortNo() As String
      Get
        Return myPortNo
      End Get
      Set(ByVal Value As String)
        myPortNo = Value
      End Set
    End Property

    Private myFrom As String = ""
    ''' <summary>
    '''   From Address.
    ''' </summary>
    Public Property From() As String
      Get
        Return myFrom
      End Get
      Set(ByVal Value As String)
        myFrom = Value
      End Set
    End Property

    Private myReplyTo As String = ""
    ''' <summary>
    '''   Reply-To address.
    ''' </summary>
    Public Property ReplyTo() As String
      Get
        Return myReplyTo
      End Get
      Set(ByVal Value As String)
        myReplyTo = Value
      End Set
    End Property

    ''' <summary>
    ''' Starts as ENCRYPTIONTYPE_OFF, so EnableEncryption is False on a new object; the setter does
    ''' not check the value against the three ENCRYPTIONTYPE constants.
    ''' </summary>
    Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
    ''' <summary>
    '''   Encryption setting.
    ''' </summary>
    Public Property EncryptionSetting() As String
      Get
        Return myEncryptionSetting
      End Get
      Set(ByVal Value As String)
        myEncryptionSetting = Value
      End Set
    End Property

    ''' <summary>
    ''' Stored apart from PortNo, and nothing here changes either port when EncryptionSetting
    ''' changes, so both values survive a switch between Off and a TLS mode.
    ''' </summary>
    Private mySslTslPortNo As String = ""
    ''' <summary>
    '''   This value is the server port number when these encryption methods are used to send mail that  "StartTLS" or "SSL/TLS" is selected.
    ''' </summary>
    Public Property SslTslPortNo() As String
      Get
        Return mySslTslPortNo
      End Get
      Set(ByVal Value As String)
        mySslTslPortNo = Value
      End Set
    End Property

    Private myStatusNotify As String = False.ToString
    ''' <summary>
    '''   Is Status Notify
    ''' </summary>
    Public Property StatusNotify() As String
      Get
        Return myStatusNotify
      End Get
      Set(ByVal Value As String)
        myStatusNotify = Value
      End Set
    End Property

    Private myTotalCounterNotify As String = False.ToString
    ''' <summary>
    '''   Is total counter Notify
    ''' </summary>
    Public Property TotalCounterNotify() As String
      Get
        Return myTotalCounterNotify
      End Get
      Set(ByVal Value As String)
        myTotalCounterNotify = Value
      End Set
    End Property

    ''' <summary>
    ''' Created together with the object so that Copy and Equals can call Mdn.Copy and Mdn.Equals
    ''' without a Nothing check; assigning Nothing through the property makes both of those calls
    ''' throw.
    ''' </summary>
    Private myMdn As New Parameter.CMdn
    ''' <summary>
    '''   Receipts
    ''' </summary>
    Public Property Mdn() As Parameter.CMdn
      Get
        Return myMdn
      End Get
      Set(ByVal Value As Parameter.CMdn)
        myMdn = Value
      End Set
    End Property

    ''' <summary>
    ''' XmlElement fixes the element name as Authentication; like Mdn, this object is created up
    ''' front and must stay non-Nothing for Copy and Equals.
    ''' </summary>
    Private myAuthentication As New Parameter.CMailSendAuthentication
    ''' <summary>
    '''   Authentication Setting.
    ''' </summary>
    <XmlElement(ElementName:="Authentication")> _
    Public Property Authentication() As Parameter.CMailSendAuthentication
      Get
        Return myAuthentication
      End Get
      Set(ByVal Value As Parameter.CMailSendAuthentication)
        myAuthentication = Value
      End Set
    End Property

    ''' <summary>
    ''' Starts as SendMode_60sec, that is "60"; the SendMode constants run from "30" to "300" in
    ''' steps of 30, and the setter accepts any string.
    ''' </summary>
    Private myTimeOut As String = SendMode_60sec
    ''' <summary>
    '''   Timeout period.
    ''' </summary>
    Public Property TimeOut() As String
      Get
        Return myTimeOut
      End Get
      Set(ByVal Value As String)
        myTimeOut = Value
      End Set
    End Property

    ''' <summary>
    ''' Created up front like Mdn; Copy and Equals use it without checking for Nothing.
    ''' </summary>
    Private myServerLimit As New Parameter.CServerLimit
    ''' <summary>
    '''   Server Limit.
    ''' </summary>
    Public Property ServerLimit() As Parameter.CServerLimit
      Get
        Return myServerLimit
      End Get
      Set(ByVal Value As Parameter.CServerLimit)
        myServerLimit = Value
      End Set
    End Property

    Private myBinaryDivision As New Parameter.CBinaryDivision
    ''' <summary>
    '''   Mail division setting.
    ''' </summary>
    Public Property BinaryDivision() As Parameter.CBinaryDivision
      Get
        Return myBinaryDivision
      End Get
      Set(ByVal Value As Parameter.CBinaryDivision)
        myBinaryDivision = Value
      End Set
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to create the object before it fills
    ''' in the properties; the field initializers supply every default.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Methods "

    '-----------------------------------------------------------------------
    ' Copy.
    '-----------------------------------------------------------------------
    Public Function Copy() As CMailSend
      ' Strings are immutable, so assigning them shares nothing that can change; the four nested
      ' objects are set to whatever their own Copy returns instead of the references held here.
      Dim _Copy As New CMailSend

      With _Copy
        .Enable = Enable
        .ScanSending = ScanSending
        .ServerAddress = ServerAddress
        .PortNo = PortNo
        .From = From
        .ReplyTo = ReplyTo
        .EncryptionSetting = EncryptionSetting
        .SslTslPortNo = SslTslPortNo
        .StatusNotify = StatusNotify
        .TotalCounterNotify = TotalCounterNotify
        .Mdn = Mdn.Copy
        .Authentication = Authentication.Copy
        .TimeOut = TimeOut
        .ServerLimit = ServerLimit.Copy
        .BinaryDivision = BinaryDivision.Copy
      End With

      Return _Copy
    End Function

    '-----------------------------------------------------------------------
    ' Equals.
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
      ' Compares property by property and returns False at the first difference; String.Equals is
      ' ordinal and case-sensitive, so "true" and "True" differ. objInfo must not be Nothing and
      ' this instance's string properties must be non-Nothing, or NullReferenceException is
      ' thrown; a Nothing value on objInfo's side only compares unequal. This overload is chosen
      ' only when the argument's static type is CMailSend, and calls made through Object still use
      ' reference equality.
      With objInfo
        If (Not Enable.Equals(.Enable)) Then Return False
        If (Not ScanSending.Equals(.ScanSending)) Then Return False
        If (Not ServerAddress.Equals(.ServerAddress)) Then Return False
        If (Not PortNo.Equals(.PortNo)) Then Return False
        If (Not From.Equals(.From)) Then Return False
        If (Not ReplyTo.Equals(.ReplyTo)) Then Return False
        If (Not EncryptionSetting.Equals(.EncryptionSetting)) Then Return False
        If (Not SslTslPortNo.Equals(.SslTslPortNo)) Then Return False
        If (Not StatusNotify.Equals(.StatusNotify)) Then Return False
        If (Not TotalCounterNotify.Equals(.TotalCounterNotify)) Then Return False
        ' From here on, the nested objects decide equality through their own Equals.
        If (Not Mdn.Equals(.Mdn)) Then Return False
        If (Not Authentication.Equals(.Authentication)) Then Return False
        If (Not TimeOut.Equals(.TimeOut)) Then Return False
        If (Not ServerLimit.Equals(.ServerLimit)) Then Return False
        If (Not BinaryDivision.Equals(.BinaryDivision)) Then Return False
      End With

      Return True
    End Function

#End Region

#Region " For Compatibility "

    ''' <summary>
    ''' XmlIgnore keeps this wrapper out of the XML, so only the string Enable is written; CBool
    ''' throws InvalidCastException when the stored text cannot convert, for example an empty
    ''' string.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        Return CBool(myEnable)
      End Get
      Set(ByVal Value As Boolean)
        ' Boolean.ToString writes "True" or "False", so setting IsEnable = False on a new object
        ' leaves Enable equal to its default and Equals sees no change.
        myEnable = Value.ToString
      End Set
    End Property

    ''' <summary>
    ''' Same pattern as IsEnable, over the ScanSending string.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsScanSending() As Boolean
      Get
        Return CBool(myScanSending)
      End Get
      Set(ByVal Value As Boolean)
        myScanSending = Value.ToString
      End Set
    End Property

    ''' <summary>
    ''' Same pattern as IsEnable, over the StatusNotify string.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsStatusNotify() As Boolean
      Get
        Return CBool(myStatusNotify)
      End Get
      Set(ByVal Value As Boolean)
        myStatusNotify = Value.ToString
      End Set
    End Property

    ''' <summary>
    ''' Same pattern as IsEnable, over the TotalCounterNotify string.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsTotalCounterNotify() As Boolean
      Get
        Return CBool(myTotalCounterNotify)
      End Get
      Set(ByVal Value As Boolean)
        myTotalCounterNotify = Value.ToString
      End Set
    End Property

    ''' <summary>
    ''' Has no XmlIgnore, so XmlSerializer also writes this as a Boolean element and sets it when
    ''' reading; a False read back resets EncryptionSetting to Off, which matches the value it was
    ''' written from.
    ''' </summary>
    Public Property EnableEncryption() As Boolean
      Get
        ' Any value other than ENCRYPTIONTYPE_OFF counts as enabled, including an empty or unknown
        ' string; for example "StartTls" gives True and "Off" gives False.
        If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal Value As Boolean)
        If Value = False Then
          ' Turning encryption off sets the encryption setting to Off.
          myEncryptionSetting = ENCRYPTIONTYPE_OFF
        End If
      End Set
    End Property

#End Region

  End Class

End Namespace
