' Defines the serializable network administration settings for mail sending, network fax, NTP, the
' OpenAPI service, RAW ports, the single sign-on domain and service, SLP and S/MIME entries. Each
' class keeps its values as strings or nested setting objects behind public read/write properties,
' so XmlSerializer can write them under the XmlType given on the class. XmlIgnore Boolean wrappers
' are added where a flag view exists. Two text conventions coexist. Some enable fields hold
' "True"/"False" and are converted with CType. Others hold "On"/"Off" and are normalised from
' empty to "Off" when their wrapper is read. Every class pairs a Copy that rebuilds the object,
' calling the nested objects' own Copy, with an Equals that compares members one by one and
' returns False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Network

' Network Start

   ''' <summary>
   ''' Class CMailSend
   ''' </summary>
   ''' <remarks></remarks>
   <XmlType(TypeName:="MailSend")> _
   Public Class CMailSend
      ''' <summary>
      ''' This field and the other "True"/"False" flags in the class are text for XML. IsEnable
      ''' converts the text with CType, so the field must hold something Boolean conversion accepts,
      ''' such as "True", "False" or a number.
      ''' </summary>
      Private myEnable As String = "False"
      ''' <summary>
      ''' Initialised with the Boolean False, which VB stores as the text "False". StatusNotify and
      ''' TotalCounterNotify get the same conversion.
      ''' </summary>
      Private myScanSending As String = False
      Private myServerAddress As String = ""
      Private myPortNo As String = ""
      Private myFrom As String = ""
      Private myReplyTo As String = ""
      ''' <summary>
      ''' Nested objects are created eagerly because Copy and Equals call their methods without
      ''' checking for Nothing. Setting one of them to Nothing through its property makes those
      ''' calls throw NullReferenceException.
      ''' </summary>
      Private myVerificationStrength As CVerificationStrength = New CVerificationStrength()
      ''' <summary>
      ''' Encryption starts off. EnableEncryption reports True for any value other than this one.
      ''' </summary>
      Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
      Private mySslTslPortNo As String = ""
      Private myStatusNotify As String = False
      Private myTotalCounterNotify As String = False
      Private myMdn As CMdn = New CMdn()
      Private myAuthentication As CMailSendAuthentication = New CMailSendAuthentication()
      ''' <summary>
      ''' The default timeout is "60". The SendMode constants run from "30" to "300" in steps of 30,
      ''' all as text.
      ''' </summary>
      Private myTimeOut As String = SendMode_60sec
      ''' <summary>
      ''' Starts as the ServerSendAfterBinaryDivision text. The setter stores any string, so keeping
      ''' to the five SMTPServerLoadReductionSetting_ constants is left to the caller.
      ''' </summary>
      Private mySMTPServerLoadReductionSetting As String = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision
      Private myServerLimit As CServerLimit = New CServerLimit()
      Private myBinaryDivision As CBinaryDivision = New CBinaryDivision()

      ''' <summary>
      ''' ' Email Encryption Setting Mode specified
      ''' </summary>
      ''' <remarks></remarks>
      Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
      Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
      Public Const ENCRYPTIONTYPE_OFF As String = "Off"

      ''' <summary>
      ''' ' Send Mode Time Out specified
      ''' </summary>
      ''' <remarks></remarks>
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

      ''' <summary>
      ''' SMTP Server Load Reduction Setting
      ''' </summary>
      ''' <remarks></remarks>
      Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision = "ServerSendAfterBinaryDivision"
      Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop = "ServerCapacityLimitSendStop"
      Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL = "ServerCapacityLimitDownURL"
      Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL = "ServerAlwaysSendDownURL"
      Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone = "ServerLoadReductionUseNone"

      ' Mail Send Enable Mode 
      Public Property Enable() As String
         Get
            Return myEnable
         End Get
         Set(ByVal Value As String)
            myEnable = Value
         End Set
      End Property

      ''' <summary>
      ''' Raw text form used by XML; IsScanSending is the Boolean view over the same field.
      ''' </summary>
      Public Property ScanSending() As String
         Get
            Return myScanSending
         End Get
         Set(ByVal Value As String)
            myScanSending = Value
         End Set
      End Property

      ' Server Address, "" allowed
      Public Property ServerAddress() As String
         Get
            Return myServerAddress
         End Get
         Set(ByVal Value As String)
            myServerAddress = Value
         End Set
      End Property

      ' Port No, "" allowed
      Public Property PortNo() As String
         Get
            Return myPortNo
         End Get
         Set(ByVal Value As String)
            myPortNo = Value
         End Set
      End Property

      ' From, "" allowed
      Public Property From() As String
         Get
            Return myFrom
         End Get
         Set(ByVal Value As String)
            myFrom = Value
         End Set
      End Property

      ' Reply To, "" allowed
      Public Property ReplyTo() As String
         Get
            Return myReplyTo
         End Get
         Set(ByVal Value As String)
            myReplyTo = Value
         End Set
      End Property

      Public Property VerificationStrength() As CVerificationStrength
         Get
            Return myVerificationStrength
         End Get
         Set(ByVal Value As CVerificationStrength)
            myVerificationStrength = Value
         End Set
      End Property

      ' Description: Email Encryption Setting
      Public Property EncryptionSetting() As String
         Get
            Return myEncryptionSetting
         End Get
         Set(ByVal Value As String)
            myEncryptionSetting = Value
         End Set
      End Property

      Public Property SslTslPortNo() As String
         Get
            Return mySslTslPortNo
         End Get
         Set(ByVal Value As String)
            mySslTslPortNo = Value
         End Set
      End Property

      Public Property StatusNotify() As String
         Get
            Return myStatusNotify
         End Get
         Set(ByVal Value As String)
            myStatusNotify = Value
         End Set
      End Property

      Public Property TotalCounterNotify() As String
         Get
            Return myTotalCounterNotify
         End Get
         Set(ByVal Value As String)
            myTotalCounterNotify = Value
         End Set
      End Property

      Public Property Mdn() As CMdn
         Get
            Return myMdn
         End Get
         Set(ByVal Value As CMdn)
            myMdn = Value
         End Set
      End Property

      <XmlElement(ElementName:="Authentication")> _
      Public Property Authentication() As CMailSendAuthentication
         Get
            Return myAuthentication
         End Get
         Set(ByVal Value As CMailSendAuthentication)
            myAuthentication = Value
         End Set
      End Property

      Public Property TimeOut() As String
         Get
            Return myTimeOut
         End Get
         Set(ByVal Value As String)
            myTimeOut = Value
         End Set
      End Property

      ' Add SMTP Server Load Reduction Setting Information
      Public Property SMTPServerLoadReductionSetting() As String
         Get
            Return mySMTPServerLoadReductionSetting
         End Get
         Set(ByVal value As String)
            mySMTPServerLoadReductionSetting = value
         End Set
      End Property

      ' Add Server Limit Information
      Public Property ServerLimit() As CServerLimit
         Get
            Return myServerLimit
         End Get
         Set(ByVal value As CServerLimit)
            myServerLimit = value
         End Set
      End Property

      ' Add Binary Division Information
      Public Property BinaryDivision() As CBinaryDivision
         Get
            Return myBinaryDivision
         End Get
         Set(ByVal value As CBinaryDivision)
            myBinaryDivision = value
         End Set
      End Property

      ''' <summary>
      ''' Clone this object ( Deep Copy)
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Copy() As CMailSend
         ' Strings are shared safely because they are immutable. The four nested objects instead
         ' go through their own Copy methods, so the clone receives whatever those return rather
         ' than this instance's references.
         Return New CMailSend() With {.Enable = Me.Enable, _
                                      .ScanSending = Me.ScanSending, _
                                      .ServerAddress = Me.ServerAddress, _
                                      .PortNo = Me.PortNo, _
                                      .From = Me.From, _
                                      .ReplyTo = Me.ReplyTo, _
                                      .VerificationStrength = Me.VerificationStrength.Copy(), _
                                      .EncryptionSetting = Me.EncryptionSetting, _
                                      .SslTslPortNo = Me.SslTslPortNo, _
                                      .StatusNotify = Me.StatusNotify, _
                                      .TotalCounterNotify = Me.TotalCounterNotify, _
                                      .Mdn = Me.Mdn.Copy(), _
                                      .Authentication = Me.Authentication.Copy(), _
                                      .TimeOut = Me.TimeOut, _
                                      .SMTPServerLoadReductionSetting = Me.SMTPServerLoadReductionSetting, _
                                      .ServerLimit = Me.ServerLimit.Copy(), _
                                      .BinaryDivision = Me.BinaryDivision.Copy()}
      End Function

      ''' <summary>
      ''' Check objInfo is same with this object
      ''' </summary>
      ''' <param name="objInfo"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Equals(ByVal objInfo As CMailSend) As Boolean
         ' objInfo must not be Nothing, and neither may any string or nested member of this
         ' instance, because each test calls Equals on Me's member. The string tests are ordinal
         ' and case-sensitive, so an Enable of "true" differs from "True".
         Dim Target As CMailSend = objInfo

         If Not Me.Enable.Equals(Target.Enable) Then Return False
         If Not Me.ScanSending.Equals(Target.ScanSending) Then Return False
         If Not Me.ServerAddress.Equals(Target.ServerAddress) Then Return False
         If Not Me.PortNo.Equals(Target.PortNo) Then Return False
         If Not Me.From.Equals(Target.From) Then Return False
         If Not Me.ReplyTo.Equals(Target.ReplyTo) Then Return False
         ' Nested members are compared by their own Equals methods, so sameness here depends on
         ' how those types define it.
         If Not Me.VerificationStrength.Equals(Target.VerificationStrength) Then Return False
         If Not Me.EncryptionSetting.Equals(Target.EncryptionSetting) Then Return False
         If Not Me.SslTslPortNo.Equals(Target.SslTslPortNo) Then Return False
         If Not Me.StatusNotify.Equals(Target.StatusNotify) Then Return False
         If Not Me.TotalCounterNotify.Equals(Target.TotalCounterNotify) Then Return False
         If Not Me.Mdn.Equals(Target.Mdn) Then Return False
         If Not Me.Authentication.Equals(Target.Authentication) Then Return False
         If Not Me.TimeOut.Equals(Target.TimeOut) Then Return False
         If Not Me.SMTPServerLoadReductionSetting.Equals(Target.SMTPServerLoadReductionSetting) Then Return False
         If Not Me.ServerLimit.Equals(Target.ServerLimit) Then Return False
         If Not Me.BinaryDivision.Equals(Target.BinaryDivision) Then Return False

         Target = Nothing

         Return True

      End Function

      <XmlIgnore()> _
      Public Property IsEnable() As Boolean
         Get
            ' CType on text accepts "True" or "False" in any case, or a numeric string. Empty or
            ' other text throws InvalidCastException. For example, "False" gives False and "1"
            ' gives True.
            Return CType(myEnable, Boolean)
         End Get
         Set(ByVal Value As Boolean)
            ' Assigning a Boolean to the String field stores "True" or "False", so the getter and
            ' the XML text stay convertible.
            myEnable = Value
         End Set
      End Property


      <XmlIgnore()> _
      Public Property IsScanSending() As Boolean
         Get
            Return CType(myScanSending, Boolean)
         End Get
         Set(ByVal Value As Boolean)
            myScanSending = Value
         End Set
      End Property

      <XmlIgnore()> _
      Public Property IsStatusNotify() As Boolean
         Get
            Return CType(myStatusNotify, Boolean)
         End Get
         Set(ByVal Value As Boolean)
            myStatusNotify = Value
         End Set
      End Property

      <XmlIgnore()> _
      Public Property IsTotalCounterNotify() As Boolean
         Get
            Return CType(myTotalCounterNotify, Boolean)
         End Get
         Set(ByVal Value As Boolean)
            myTotalCounterNotify = Value
         End Set
      End Property


      Public Property EnableEncryption() As Boolean
         Get
            ' Any value other than exactly "Off" counts as encrypted. "UserSslTsl", "StartTls", ""
            ' and unknown text all return True.
            If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
               Return False
            Else
               Return True
            End If
         End Get

         Set(ByVal Value As Boolean)
            ' Setting False forces "Off". Setting True leaves the current value untouched, so an
            ' "Off" setting keeps reading False until EncryptionSetting is given a type such as
            ' ENCRYPTIONTYPE_STARTTLS.
            If Value = False Then
               myEncryptionSetting = ENCRYPTIONTYPE_OFF
            End If
         End Set
      End Property

   End Class

   ''' <summary>
   ''' Class CNetworkFax
   ''' </summary>
   ''' <remarks></remarks>
   <XmlType(TypeName:="NetworkFax")> _
   Public Class CNetworkFax
      ' SMTP SEND
      Private mySmtpSend As CSmtpSend = New CSmtpSend()
      ' SMTP RECEIVE
      Private mySmtpReceive As CSmtpReceive = New CSmtpReceive()

      ''' <summary>
      ''' Mail Send
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property SmtpSend() As CSmtpSend
         Get
            ' Returns the live nested object, so callers that change it change this setting
            ' directly.
            Return mySmtpSend
         End Get
         Set(ByVal Value As CSmtpSend)
            mySmtpSend = Value
         End Set
      End Property

      ''' <summary>
      ''' Mail Receive
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property SmtpReceive() As CSmtpReceive
         Get
            Return mySmtpReceive
         End Get
         Set(ByVal Value As CSmtpReceive)
            mySmtpReceive = Value
         End Set
      End Property

      ''' <summary>
      ''' Clone this object ( Deep Copy)
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Copy() As CNetworkFax
         ' Both parts go through their own Copy, so SmtpSend and SmtpReceive must not be Nothing
         ' at this point.
         Return New CNetworkFax() With {.SmtpSend = Me.SmtpSend.Copy(), _
                                        .SmtpReceive = Me.SmtpReceive.Copy()}
      End Function

      ''' <summary>
      ''' Check objInfo is same with this object
      ''' </summary>
      ''' <param name="objInfo"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
         ' objInfo must not be Nothing. Sameness rests entirely on the two nested Equals calls,
         ' with the send side checked first.
         Dim Target As CNetworkFax = objInfo

         If Not Me.SmtpSend.Equals(Target.SmtpSend) Then Return False
         If Not Me.SmtpReceive.Equals(Target.SmtpReceive) Then Return False

         Target = Nothing
         Return True

      End Function

   End Class

   ''' <summary>
   ''' Class CNTP
   ''' </summary>
   ''' <remarks></remarks>
   <XmlType(TypeName:="Ntp")> _
   Public Class CNtp
      ''' <summary>
      ''' Enable uses the "True"/"False" convention and is read with CType.
      ''' Ipv6ServerAddressAutoObtain and AutoTimeSetting instead use the COMMON_ON/COMMON_OFF texts
      ''' declared below.
      ''' </summary>
      Private myEnable As String = "False"

      Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF

      Private myServerAddress As String = ""
      Private myPortNo As String = ""
      Private myAutoTimeSetting As String = COMMON_OFF
      Private myPollingTime As String = ""

      ''' <summary>
      ''' The Is* getters below compare against these texts exactly and case-sensitively.
      ''' </summary>
      Public Const COMMON_ON = "On"
      Public Const COMMON_OFF = "Off"

      Public Property Enable() As String
         Get
            Return myEnable
         End Get
         Set(ByVal Value As String)
            myEnable = Value
         End Set
      End Property

      Public Property Ipv6ServerAddressAutoObtain() As String
         Get
            Return myIpv6ServerAddressAutoObtain
         End Get
         Set(ByVal Value As String)
            myIpv6ServerAddressAutoObtain = Value
         End Set
      End Property

      Public Property ServerAddress() As String
         Get
            Return myServerAddress
         End Get
         Set(ByVal Value As String)
            myServerAddress = Value
         End Set
      End Property

      Public Property PortNo() As String
         Get
            Return myPortNo
         End Get
         Set(ByVal Value As String)
            myPortNo = Value
         End Set
      End Property

      Public Property AutoTimeSetting() As String
         Get
            Return myAutoTimeSetting
         End Get
         Set(ByVal Value As String)
            myAutoTimeSetting = Value
         End Set
      End Property

      Public Property PollingTime() As String
         Get
            Return myPollingTime
         End Get
         Set(ByVal Value As String)
            myPollingTime = Value
         End Set
      End Property

      ''' <summary>
      ''' Clone this object ( Deep Copy)
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Copy() As CNtp
         ' All six members are strings, so assigning them gives a complete, independent value
         ' copy.
         Return New CNtp() With {.Enable = Me.Enable, _
                                 .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain, _
                                 .ServerAddress = Me.ServerAddress, _
                                 .PortNo = Me.PortNo, _
                                 .AutoTimeSetting = Me.AutoTimeSetting, _
                                 .PollingTime = Me.PollingTime}
      End Function

      ''' <summary>
      ''' Check objInfo is same with this object
      ''' </summary>
      ''' <param name="objInfo"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Equals(ByVal objInfo As CNtp) As Boolean
         ' objInfo must not be Nothing. Raw text is compared, so an AutoTimeSetting of "" and one
         ' of "Off" differ, even though both read as False through IsAutoTimeSetting.
         Dim Target As CNtp = objInfo

         If Not Me.Enable.Equals(Target.Enable) Then Return False
         If Not Me.Ipv6ServerAddressAutoObtain.Equals(Target.Ipv6ServerAddressAutoObtain) Then Return False
         If Not Me.ServerAddress.Equals(Target.ServerAddress) Then Return False
         If Not Me.PortNo.Equals(Target.PortNo) Then Return False
         If Not Me.AutoTimeSetting.Equals(Target.AutoTimeSetting) Then Return False
         If Not Me.PollingTime.Equals(Target.PollingTime) Then Return False

         Target = Nothing
         Return True

      End Function

      <XmlIgnore()> _
      Public Property IsEnable() As Boolean
         Get
            ' Follows the same CType rules as CMailSend.IsEnable: "True" or "False" in any case,
            ' or a number. Anything else throws.
            Return CType(myEnable, Boolean)
         End Get
         Set(ByVal Value As Boolean)
            myEnable = Value
         End Set
      End Property

      <XmlIgnore()> _
      Public Property IsAutoTimeSetting() As Boolean
         Get
            ' Reading the wrapper rewrites a Nothing or empty field to "Off". This side effect
            ' changes what Equals and the XML output see afterwards.
            If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
               myAutoTimeSetting = COMMON_OFF
            End If
            ' Only the exact text "On" gives True.
            If myAutoTimeSetting.Equals(COMMON_ON) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set(ByVal Value As Boolean)
            If Value = True Then
               myAutoTimeSetting = COMMON_ON
            Else
               myAutoTimeSetting = COMMON_OFF
            End If
         End Set
      End Property

      ''' <summary>
      ''' ipv6_ServerAddressAutoObtain
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      <XmlIgnore()> _
      Public Property IsIpv6ServerAddressAutoObtain() As Boolean
         Get
            ' Same normalisation as IsAutoTimeSetting: a Nothing or empty field becomes "Off" on
            ' read.
            If (myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0) Then
               myIpv6ServerAddressAutoObtain = COMMON_OFF
            End If
            ' Only the exact text "On" gives True; "on" or anything else gives False.
            If (myIpv6ServerAddressAutoObtain.Equals(COMMON_ON)) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set(ByVal value As Boolean)
            If (value = True) Then
               myIpv6ServerAddressAutoObtain = COMMON_ON
            Else
               myIpv6ServerAddressAutoObtain = COMMON_OFF
            End If
         End Set
      End Property

   End Class

   ''' <summary>
   ''' class OpenAPISetting
   ''' </summary>
   ''' <remarks></remarks>
   <XmlType(TypeName:="OpenApi")> _
   Public Class COpenAPISetting
      ''' <summary>
      ''' The enable flag is "True"/"False" text. This class has no Boolean wrapper for it, so
      ''' callers read and compare the text directly.
      ''' </summary>
      Private myOpenApiEnable As String = "False"

      Private myPortNo As String = ""
      Private myUserName As String = ""
      Private myPassword As String = ""
      ''' <summary>
      ''' There are two separate SSL members. Ssl starts as "" and has no constants of its own.
      ''' OpenApiSsl starts as "Off" and takes the OpenApiSsl_ values below. Both are copied and
      ''' compared independently.
      ''' </summary>
      Private mySsl As String = ""
      Private myVerificationStrength As CVerificationStrength = New CVerificationStrength()

      Private myOpenApiSsl As String = OpenApiSsl_Off
      ''' <summary>
      ''' SSL port kept apart from PortNo. Both start empty and are stored as text without range
      ''' checks.
      ''' </summary>
      Private mySslPortNo As String = ""

      ''' <summary>
      ''' ' Openapi ssl specified
      ''' </summary>
      ''' <remarks></remarks>
      Public Const OpenApiSsl_Off = "Off"
      Public Const OpenApiSsl_SslOnly = "SslOnly"
      Public Const OpenApiSsl_SslBoth = "SslBoth"

      Public Property OpenApiEnable() As String
         Get
            Return myOpenApiEnable
         End Get
         Set(ByVal Value As String)
            myOpenApiEnable = Value
         End Set
      End Property

      Public Property PortNo() As String
         Get
            Return myPortNo
         End Get
         Set(ByVal Value As String)
            myPortNo = Value
         End Set
      End Property

      Public Property UserName() As String
         Get
            Return myUserName
         End Get
         Set(ByVal Value As String)
            myUserName = Value
         End Set
      End Property

      Public Property Password() As String
         Get
            Return myPassword
         End Get
         Set(ByVal Value As String)
            myPassword = Value
         End Set
      End Property

      Public Property Ssl() As String
         Get
            Return mySsl
         End Get
         Set(ByVal Value As String)
            mySsl = Value
         End Set
      End Property

      Public Property VerificationStrength() As CVerificationStrength
         Get
            Return myVerificationStrength
         End Get
         Set(ByVal Value As CVerificationStrength)
            myVerificationStrength = Value
         End Set
      End Property

      Public Property OpenApiSsl() As String
         Get
            Return myOpenApiSsl
         End Get
         Set(ByVal Value As String)
            myOpenApiSsl = Value
         End Set
      End Property

      Public Property SslPortNo() As String
         Get
            Return mySslPortNo
         End Get
         Set(ByVal Value As String)
            mySslPortNo = Value
         End Set
      End Property

      ''' <summary>
      ''' Clone this object ( Deep Copy)
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Copy() As COpenAPISetting
         ' The strings are assigned directly because they are immutable. VerificationStrength goes
         ' through its own Copy, so it must not be Nothing here.
         Return New COpenAPISetting() With {.OpenApiEnable = Me.OpenApiEnable, .PortNo = Me.PortNo, .UserName = Me.UserName, .Password = Me.Password, .Ssl = Me.Ssl, .VerificationStrength = Me.VerificationStrength.Copy(), _
                                                    .OpenApiSsl = Me.OpenApiSsl, .SslPortNo = Me.SslPortNo}
      End Function

      ''' <summary>
      ''' Check objInfo is same with this object
      ''' </summary>
      ''' <param name="objInfo"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
         ' objInfo must not be Nothing. All eight members are checked, in a different order from
         ' Copy, using ordinal String.Equals on Me's values.
         Dim Target As COpenAPISetting = objInfo

         If Not Me.OpenApiEnable.Equals(Target.OpenApiEnable) Then Return False
         If Not Me.PortNo.Equals(Target.PortNo) Then Return False
         If Not Me.UserName.Equals(Target.UserName) Then Return False
         If Not Me.Password.Equals(Target.Password) Then Return False
         If Not Me.VerificationStrength.Equals(Target.VerificationStrength) Then Return False
         If Not Me.OpenApiSsl.Equals(Target.OpenApiSsl) Then Return False
         If Not Me.Ssl.Equals(Target.Ssl) Then Return False
         If Not Me.SslPortNo.Equals(Target.SslPortNo) Then Return False

         Target = Nothing
         Return True
      End Function


   End Class


   ''' <summary>
   ''' RAW Port
   ''' </summary>
   ''' <remarks></remarks>
   <Xml.Serialization.XmlType(TypeName:="RawPort")> _
   Public Class CRawPort
      ''' <summary>
      ''' The list is created eagerly because Copy, Equals and GetItemByIndex use it without
      ''' checking for Nothing.
      ''' </summary>
      Private myPortSettingList As CPortSettingList = New CPortSettingList()

      ''' <summary>
      ''' PortSettingList MAX
      ''' </summary>
      ''' <remarks></remarks>
      Public Const PortSettingList_MAX As Integer = 6

      ''' <summary>
      ''' The XML element is named PortInfoList, not PortSettingList, so serialized documents must
      ''' use that name for the list to be read back.
      ''' </summary>
      <XmlElement(ElementName:="PortInfoList")> _
      Public Property PortSettingList() As CPortSettingList
         Get
            Return myPortSettingList
         End Get
         Set(ByVal Value As CPortSettingList)
            myPortSettingList = Value
         End Set
      End Property

      ''' <summary>
      ''' Clone this object ( Deep Copy)
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Copy() As CRawPort
         ' The list is the only member, so its own Copy decides how the entries are duplicated.
         Return New CRawPort() With {.PortSettingList = Me.PortSettingList.Copy()}
      End Function

      ''' <summary>
      ''' Check objInfo is same with this object
      ''' </summary>
      ''' <param name="objInfo"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Equals(ByVal objInfo As CRawPort) As Boolean
         Dim Target As CRawPort = objInfo

         ' objInfo must not be Nothing. Sameness is delegated entirely to the list's Equals.
         If Not Me.PortSettingList.Equals(Target.PortSettingList) Then Return False

         Target = Nothing
         Return True

      End Function


      ''' <summary>
      ''' Scans the list in order and returns the first entry whose Index equals _Index. It returns
      ''' Nothing when no entry matches or the list is empty, so callers must test for Nothing.
      ''' </summary>
      Function GetItemByIndex(ByVal _Index As String) As CPortSetting
         Dim I As Integer
         For I = 0 To myPortSettingList.Count - 1
            ' The match is on each entry's Index member, not on its position I. An entry with
            ' Index "1" can therefore sit at any position in the list.
            If myPortSettingList(I).Index = _Index Then
               Return myPortSettingList(I)
            End If
         Next
         Return Nothing
      End Function

   End Class
   
   <Xml.Serialization.XmlType(TypeName:="SingleSignOnDomain")> _
Public Class CSingleSignOnDomain
      ''' <summary>
      ''' Unlike the other enable fields in this file, this one starts as "" and uses the "On"/"Off"
      ''' texts. IsEnable turns "" into "Off" when read.
      ''' </summary>
      Private myEnable As String = ""
      Private myHostName As String = ""
      Private myActiveDirectoryDomainName As String = ""
      Private myActiveDirectoryAdminAccount As String = ""
      Private myActiveDirectoryAdminPassword As String = ""
      ''' <summary>
      ''' The timeout defaults to the text "120" and is only stored, never converted, in this class.
      ''' </summary>
      Private myTimeOut As String = "120"
      Public Const COMMON_ON = "On"
      Public Const COMMON_OFF = "Off"

      Public Property Enable() As String
         Get
            Return myEnable
         End Get
         Set(ByVal Value As String)
            myEnable = Value
         End Set
      End Property
      Public Property HostName() As String
         Get
            Return myHostName
         End Get
         Set(ByVal Value As String)
            myHostName = Value
         End Set
      End Property
      Public Property ActiveDirectoryDomainName() As String
         Get
            Return myActiveDirectoryDomainName
         End Get
         Set(ByVal Value As String)
            myActiveDirectoryDomainName = Value
         End Set
      End Property
      Public Property ActiveDirectoryAdminAccount() As String
         Get
            Return myActiveDirectoryAdminAccount
         End Get
         Set(ByVal Value As String)
            myActiveDirectoryAdminAccount = Value
         End Set
      End Property
      Public Property ActiveDirectoryAdminPassword() As String
         Get
            Return myActiveDirectoryAdminPassword
         End Get
         Set(ByVal Value As String)
            myActiveDirectoryAdminPassword = Value
         End Set
      End Property
      Public Property TimeOut() As String
         Get
            Return myTimeOut
         End Get
         Set(ByVal Value As String)
            myTimeOut = Value
         End Set
      End Property

      Public Function Copy() As CSingleSignOnDomain
         ' All six members are strings, so this is a complete value copy, admin password included.
         Return New CSingleSignOnDomain() With {.Enable = Me.Enable _
                                                , .HostName = Me.HostName _
                                                , .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName _
                                                , .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount _
                                                , .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword _
                                                , .TimeOut = Me.TimeOut}
      End Function

      Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
         ' objInfo must not be Nothing. Raw text is compared, so an Enable of "" differs from
         ' "Off" unless IsEnable has been read on that side first.
         Dim Target As CSingleSignOnDomain = objInfo

         If Not Me.Enable.Equals(Target.Enable) Then Return False
         If Not Me.HostName.Equals(Target.HostName) Then Return False
         If Not Me.ActiveDirectoryDomainName.Equals(Target.ActiveDirectoryDomainName) Then Return False
         If Not Me.ActiveDirectoryAdminAccount.Equals(Target.ActiveDirectoryAdminAccount) Then Return False
         If Not Me.ActiveDirectoryAdminPassword.Equals(Target.ActiveDirectoryAdminPassword) Then Return False
         If Not Me.TimeOut.Equals(Target.TimeOut) Then Return False

         Target = Nothing
         Return True
      End Function

      <XmlIgnore()> _
      Public Property IsEnable() As Boolean
         Get
            ' String.IsNullOrEmpty covers both Nothing and "", and the field is rewritten to "Off"
            ' before the test. Reading the property can therefore change what Equals and XML see.
            If (String.IsNullOrEmpty(myEnable)) Then
               myEnable = COMMON_OFF
            End If
            ' Only the exact text "On" counts as enabled.
            If (myEnable.Equals(COMMON_ON)) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set(ByVal Value As Boolean)
            If (Value = True) Then
               myEnable = COMMON_ON
            Else
               myEnable = COMMON_OFF
            End If
         End Set
      End Property

   End Class

   <Xml.Serialization.XmlType(TypeName:="SingleSignOnService")> _
   Public Class CSingleSignOnService
      ''' <summary>
      ''' The list is created eagerly so Copy and Equals can call into it without a Nothing check.
      ''' </summary>
      Private mySecurityContextList As CSecurityContextList = New CSecurityContextList()
      Public Property SecurityContextList() As CSecurityContextList
         Get
            Return mySecurityContextList
         End Get
         Set(ByVal Value As CSecurityContextList)
            mySecurityContextList = Value
         End Set
      End Property
      Public Function Copy() As CSingleSignOnService
         ' The list is the only member; its own Copy determines what the clone holds.
         Return New CSingleSignOnService() With {.SecurityContextList = Me.SecurityContextList.Copy()}
      End Function

      Public Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
         Dim Target As CSingleSignOnService = objInfo
         ' objInfo must not be Nothing. The result is simply the list's own Equals.
         If Not Me.SecurityContextList.Equals(Target.SecurityContextList) Then Return False
         Target = Nothing
         Return True
      End Function
   End Class

   ''' <summary>
   ''' Class CSlp
   ''' </summary>
   ''' <remarks></remarks>
   <XmlType(TypeName:="Slp")> _
   Public Class CSlp
      ''' <summary>
      ''' Enable is "True"/"False" text with no Boolean wrapper in this class. The port and the
      ''' other members start empty.
      ''' </summary>
      Private myEnable As String = "False"
      Private myPortNo As String = ""
      Private myMtu As String = ""
      Private myTtl As String = ""
      Private myBroadcast As String = ""
      Private myMulticast As String = ""

      Public Property Enable() As String
         Get
            Return myEnable
         End Get
         Set(ByVal Value As String)
            myEnable = Value
         End Set
      End Property

      Public Property PortNo() As String
         Get
            Return myPortNo
         End Get
         Set(ByVal Value As String)
            myPortNo = Value
         End Set
      End Property

      Public Property Mtu() As String
         Get
            Return myMtu
         End Get
         Set(ByVal Value As String)
            myMtu = Value
         End Set
      End Property

      Public Property Ttl() As String
         Get
            Return myTtl
         End Get
         Set(ByVal Value As String)
            myTtl = Value
         End Set
      End Property

      Public Property Broadcast() As String
         Get
            Return myBroadcast
         End Get
         Set(ByVal Value As String)
            myBroadcast = Value
         End Set
      End Property

      Public Property Multicast() As String
         Get
            Return myMulticast
         End Get
         Set(ByVal Value As String)
            myMulticast = Value
         End Set
      End Property


      ''' <summary>
      ''' Clone this object ( Deep Copy)
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Copy() As CSlp
         ' All six members are strings, so assigning them gives a complete, independent copy.
         Return New CSlp() With {.Enable = Me.Enable, _
                                  .PortNo = Me.PortNo, _
                                  .Mtu = Me.Mtu, _
                                  .Ttl = Me.Ttl, _
                                  .Broadcast = Me.Broadcast, _
                                  .Multicast = Me.Multicast}
      End Function

      ''' <summary>
      ''' Check objInfo is same with this object
      ''' </summary>
      ''' <param name="objInfo"></param>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function Equals(ByVal objInfo As CSlp) As Boolean
         ' objInfo must not be Nothing. Each member is compared as ordinal text, so "0" and "" for
         ' a numeric-looking member such as Ttl count as different.
         Dim Target As CSlp = objInfo

         If Not Me.Enable.Equals(Target.Enable) Then Return False
         If Not Me.PortNo.Equals(Target.PortNo) Then Return False
         If Not Me.Mtu.Equals(Target.Mtu) Then Return False
         If Not Me.Ttl.Equals(Target.Ttl) Then Return False
         If Not Me.Broadcast.Equals(Target.Broadcast) Then Return False
         If Not Me.Multicast.Equals(Target.Multicast) Then Return False

         Target = Nothing

         Return True
      End Function

   End Class

   ''' <summary>
   ''' The XmlType sets only a namespace, so the serialized type name stays the class name.
   ''' </summary>
   <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network")>
   Public Class CSMime
      Private myAddressType As String = ""
      Private myAddressNo As String = ""
      Private myCertSize As String = ""
      ''' <summary>
      ''' The certificate data is held as text next to its size, and both are copied and compared as
      ''' plain strings.
      ''' </summary>
      Private myCertData As String = ""

      Public Property AddressType() As String
         Get
            Return myAddressType
         End Get
         Set(ByVal Value As String)
            myAddressType = Value
         End Set
      End Property

      Public Property AddressNo() As String
         Get
            Return myAddressNo
         End Get
         Set(ByVal Value As String)
            myAddressNo = Value
         End Set
      End Property

      Public Property CertSize() As String
         Get
            Return myCertSize
         End Get
         Set(ByVal Value As String)
            myCertSize = Value
         End Set
      End Property

      Public Property CertData() As String
         Get
            Return myCertData
         End Get
         Set(ByVal Value As String)
            myCertData = Value
         End Set
      End Property

      Public Function Copy() As CSMime
         ' All four members are strings, so this is a complete value copy.
         Return New CSMime() With {.AddressType = Me.AddressType, _
                                  .AddressNo = Me.AddressNo, _
                                  .CertSize = Me.CertSize, _
                                  .CertData = Me.CertData}
      End Function

      Public Function Equals(ByVal objInfo As CSMime) As Boolean
         ' objInfo must not be Nothing. Because the checks stop at the first mismatch and CertData
         ' comes last, the possibly long certificate text is compared only when the other three
         ' members already match.
         Dim Target As CSMime = objInfo

         If Not Me.AddressType.Equals(Target.AddressType) Then Return False
         If Not Me.AddressNo.Equals(Target.AddressNo) Then Return False
         If Not Me.CertSize.Equals(Target.CertSize) Then Return False
         If Not Me.CertData.Equals(Target.CertData) Then Return False

         Target = Nothing

         Return True
      End Function
   End Class
End Namespace
