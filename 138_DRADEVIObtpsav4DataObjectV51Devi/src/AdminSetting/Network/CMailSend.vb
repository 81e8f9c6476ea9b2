' Holds the mail-sending settings of the device's network configuration as an object that
' XmlSerializer can read and write. Most values are strings, and five nested objects carry
' verification strength, MDN, authentication, server limit and binary division. Copy builds a new
' instance member by member. Equals compares the same sixteen members in the same order and stops
' at the first difference. The XmlIgnore Boolean properties and EnableEncryption read and write
' the same backing strings as the serialized properties, so either form changes one value. No
' setter validates its input, so callers must keep the strings within the constants declared here.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlType fixes the serialized type name as MailSend, independent of the class name.
    ''' </summary>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend
#Region "Constants"
        ''' <summary>
        ''' Allowed EncryptionSetting values. Off is the default and is the value that
        ''' EnableEncryption reads as False.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ' [TimeOut]
        Public Const SendMode_30sec As String = "30"
        ''' <summary>
        ''' TimeOut values, with the 30 constant above: seconds as text, from 30 to 300 in steps of
        ''' 30. The TimeOut property itself accepts any string, and its field starts at the 60
        ''' value.
        ''' </summary>
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"
#End Region

#Region "Constructors / Destructor"
        ''' <summary>
        ''' Every field has an initialiser, so a new instance already carries the defaults and
        ''' non-Nothing nested objects, which Copy and Equals rely on.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CMailSend
            ' String members are assigned directly, which gives an independent value because .NET
            ' strings are immutable. Each nested object is replaced by the result of its own Copy
            ' instead of the original reference, so every nested member must be non-Nothing or a
            ' NullReferenceException follows.
            Dim Obj As New CMailSend
            With Obj
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                .VerificationStrength = Me.VerificationStrength.Copy()
                .EncryptionSetting = Me.EncryptionSetting
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
                .TotalCounterNotify = Me.TotalCounterNotify
                .Mdn = Me.Mdn.Copy()
                .Authentication = Me.Authentication.Copy()
                .TimeOut = Me.TimeOut
                .ServerLimit = Me.ServerLimit.Copy()
                .BinaryDivision = Me.BinaryDivision.Copy()

            End With
            Return Obj
        End Function

        ''' <summary>
        ''' Overloads rather than Overrides, so this version is chosen only when the argument's
        ''' static type is CMailSend. A call through Object falls back to reference comparison.
        ''' objInfo and every member of Me must be non-Nothing, because each check calls Equals on
        ''' Me's value.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            Dim tmpObjInfo As CMailSend = objInfo 'キャスト

            ' Strings are compared with String.Equals, which is ordinal and case-sensitive, so
            ' "true" and "True" count as different. A Nothing string on objInfo's side simply
            ' yields False.
            If Not Me.Enable.Equals(tmpObjInfo.Enable) Then
                Return False
            End If
            If Not Me.ScanSending.Equals(tmpObjInfo.ScanSending) Then
                Return False
            End If
            If Not Me.ServerAddress.Equals(tmpObjInfo.ServerAddress) Then
                Return False
            End If
            If Not Me.PortNo.Equals(tmpObjInfo.PortNo) Then
                Return False
            End If
            If Not Me.From.Equals(tmpObjInfo.From) Then
                Return False
            End If
            If Not Me.ReplyTo.Equals(tmpObjInfo.ReplyTo) Then
                Return False
            End If
            If Not Me.VerificationStrength.Equals(tmpObjInfo.VerificationStrength) Then
                Return False
            End If
            If Not Me.EncryptionSetting.Equals(tmpObjInfo.EncryptionSetting) Then
                Return False
            End If
            If Not Me.SslTslPortNo.Equals(tmpObjInfo.SslTslPortNo) Then
                Return False
            End If
            If Not Me.StatusNotify.Equals(tmpObjInfo.StatusNotify) Then
                Return False
            End If
            If Not Me.TotalCounterNotify.Equals(tmpObjInfo.TotalCounterNotify) Then
                Return False
            End If
            If Not Me.Mdn.Equals(tmpObjInfo.Mdn) Then
                Return False
            End If
            If Not Me.Authentication.Equals(tmpObjInfo.Authentication) Then
                Return False
            End If
            If Not Me.TimeOut.Equals(tmpObjInfo.TimeOut) Then
                Return False
            End If
            If Not Me.ServerLimit.Equals(tmpObjInfo.ServerLimit) Then
                Return False
            End If
            If Not Me.BinaryDivision.Equals(tmpObjInfo.BinaryDivision) Then
                Return False
            End If

            ' Reached only when all sixteen members matched, so an instance produced by Copy
            ' compares equal as long as each nested Copy/Equals pair agrees.
            Return True

        End Function

#End Region

#Region "Properties"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as the text "False"/"True" for the XML. IsEnable converts it with CBool, so any
        ''' other text makes that property throw.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' ScanSending
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property
        ''' <summary>
        ''' CStr(False) yields "False", the same text as the literal used for myEnable, so both
        ''' spellings round-trip through the Boolean wrappers.
        ''' </summary>
        Private myScanSending As String = CStr(False)

        ''' <summary>
        ''' ServerAddress
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        ''' <summary>
        ''' Empty until set. Nothing in this class checks that the address, the ports or the mail
        ''' addresses below are well-formed.
        ''' </summary>
        Private myServerAddress As String = ""

        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Private myPortNo As String = ""

        ''' <summary>
        ''' From
        ''' </summary>
        ''' <remarks></remarks>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property
        Private myFrom As String = ""

        ''' <summary>
        ''' ReplyTo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property
        Private myReplyTo As String = ""

        ''' <summary>
        ''' VerificationStrength
        ''' </summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy and Equals call into this object without a Nothing check, so the property must not
        ''' be assigned Nothing. The same holds for Mdn, Authentication, ServerLimit and
        ''' BinaryDivision.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength()

        ''' <summary>
        ''' EncryptionSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts at Off, so EnableEncryption reads False on a new instance.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF

        ''' <summary>
        ''' SslTslPortNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept apart from PortNo. Both are free text and are copied and compared independently.
        ''' </summary>
        Private mySslTslPortNo As String = ""

        ''' <summary>
        ''' StatusNotify
        ''' </summary>
        ''' <remarks></remarks>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property
        Private myStatusNotify As String = CStr(False)

        ''' <summary>
        ''' TotalCounterNotify
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property
        Private myTotalCounterNotify As String = CStr(False)

        ''' <summary>
        ''' Mdn
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property
        Private myMdn As New CMdn()

        ''' <summary>
        ''' Authentication
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property
        ''' <summary>
        ''' The XmlElement attribute on Authentication pins the element name, so renaming the
        ''' property would not change the XML.
        ''' </summary>
        Private myAuthentication As New CMailSendAuthentication()

        ''' <summary>
        ''' TimeOut
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts at the 60-second constant. A value set later is not checked against the SendMode
        ''' list.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec

        ''' <summary>
        ''' ServerLimit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerLimit() As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property
        Private myServerLimit As New CServerLimit()

        ''' <summary>
        ''' BinaryDivision
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property
        Private myBinaryDivision As New CBinaryDivision()

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text case-insensitively, so "True" and "true" both work,
                ' and a numeric string reads as True when nonzero. Empty or other text raises
                ' InvalidCastException. XmlIgnore keeps this wrapper out of the XML because Enable
                ' already carries the value.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(Boolean) writes "True" or "False", which is the text the XML then carries.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsScanSending
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Same CBool/CStr conversion as IsEnable, applied to the ScanSending text.
                ' IsStatusNotify and IsTotalCounterNotify below work the same way on their own
                ' fields.
                Return CBool(myScanSending)
            End Get
            Set(ByVal value As Boolean)
                myScanSending = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsStatusNotify
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal value As Boolean)
                myStatusNotify = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' IsTotalCounterNotify
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal value As Boolean)
                myTotalCounterNotify = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' EnableEncryption
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnableEncryption() As Boolean
            Get
                ' Any value other than Off counts as encryption on, including an unknown or empty
                ' value. Nothing also reads as True here, because VB's = treats Nothing like an
                ' empty string.
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Only False has an effect: it forces Off. True leaves the stored type unchanged,
                ' so a specific type such as UserSslTsl or StartTls has to be chosen through
                ' EncryptionSetting. For example, with Off stored, setting this to True still
                ' reads back False.
                If value = False Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property

#End Region
    End Class
End Namespace
