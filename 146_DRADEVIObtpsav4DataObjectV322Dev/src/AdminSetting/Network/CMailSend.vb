' Holds the mail-sending settings as XML-serializable strings and nested parameter objects, with
' typed Boolean views over some of the strings. Flags such as Enable are stored as text like
' "True" or "False", so XmlSerializer writes them as they are. The XmlIgnore'd Is* properties
' convert on every read and write over the same backing fields, so both views stay in step. Copy
' builds a new instance field by field and Equals checks the same fields in the same order, so a
' new field must be added to both to take part in copying and comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' XmlType renames the serialized type to MailSend, so XML read or written elsewhere uses that
    ''' name instead of the class name.
    ''' </summary>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend
        ''' <summary>
        ''' These are the text values EncryptionSetting may hold; only ENCRYPTIONTYPE_OFF is
        ''' referenced in this class, by EnableEncryption and by the default of myEncryptionSetting.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' There are ten TimeOut values, from 30 to 300 in steps of 30, kept as strings because
        ''' TimeOut is a string property.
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

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' The literal matches the text CStr(False) gives the other flag fields, so IsEnable reads
        ''' it as False and a later IsEnable = False writes back the same string.
        ''' </summary>
        Private myEnable As String = "False"

        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property
        Private myScanSending As String = CStr(False)

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Private myServerAddress As String = ""

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Private myPortNo As String = ""

        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property
        Private myFrom As String = ""

        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property
        Private myReplyTo As String = ""

        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Starting at Off makes EnableEncryption read False until a different mode is assigned.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF

        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property
        Private mySslTslPortNo As String = ""

        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property
        Private myStatusNotify As String = CStr(False)

        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property
        Private myTotalCounterNotify As String = CStr(False)

        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As Parameter.CMdn)
                myMdn = Value
            End Set
        End Property
        ''' <summary>
        ''' Nested objects are created up front so Copy and Equals can call into them on a fresh
        ''' instance; if Nothing is assigned through a setter, those calls throw.
        ''' </summary>
        Private myMdn As Parameter.CMdn = New Parameter.CMdn

        <XmlElement(ElementName:="Authentication")> Property Authentication() As Parameter.CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal value As Parameter.CMailSendAuthentication)
                myAuthentication = value
            End Set
        End Property
        Private myAuthentication As Parameter.CMailSendAuthentication = New Parameter.CMailSendAuthentication

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>
        ''' TimeOut defaults to "60" through SendMode_60sec, and the setter accepts any string, not
        ''' only the SendMode values.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec

        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As Parameter.CServerLimit)
                myServerLimit = Value
            End Set
        End Property
        Private myServerLimit As Parameter.CServerLimit = New Parameter.CServerLimit

        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As Parameter.CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property
        Private myBinaryDivision As Parameter.CBinaryDivision = New Parameter.CBinaryDivision


        ''' <summary>
        ''' Strings are assigned directly. Each nested object is given the result of its own Copy
        ''' method rather than the source's reference.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim objCopy As New CMailSend

            With objCopy
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                .EncryptionSetting = Me.EncryptionSetting
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
                .TotalCounterNotify = Me.TotalCounterNotify
                .Mdn = Me.Mdn.Copy()
                .Authentication = Me.Authentication.Copy()
                .TimeOut = Me.TimeOut
                .ServerLimit = Me.ServerLimit.Copy
                .BinaryDivision = Me.BinaryDivision.Copy()
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Every serialized field is compared with String.Equals, which is ordinal and
        ''' case-sensitive, and the method returns at the first difference. For example, Enable
        ''' "true" against "True" gives False here, even though IsEnable reads both as True. objInfo
        ''' must not be Nothing, and this instance's strings must not be Nothing either, since each
        ''' check calls Equals on them. Because this overload takes a CMailSend, an argument typed
        ''' as Object goes to the inherited Object.Equals instead.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.ScanSending.Equals(.ScanSending) Then
                    Return False
                End If


                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If

                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If

                If Not Me.From.Equals(.From) Then
                    Return False
                End If

                If Not ReplyTo.Equals(.ReplyTo) Then
                    Return False
                End If

                If Not Me.EncryptionSetting.Equals(.EncryptionSetting) Then
                    Return False
                End If

                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then
                    Return False
                End If

                If Not Me.StatusNotify.Equals(.StatusNotify) Then
                    Return False
                End If

                If Not Me.TotalCounterNotify.Equals(.TotalCounterNotify) Then
                    Return False
                End If

                ' The nested checks hand off to each parameter type's own Equals, passing the
                ' argument's matching object.
                If Not Me.Mdn.Equals(.Mdn) Then
                    Return False
                End If

                If Not Me.Authentication.Equals(.Authentication) Then
                    Return False
                End If

                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

                If Not Me.ServerLimit.Equals(.ServerLimit) Then
                    Return False
                End If

                If Not Me.BinaryDivision.Equals(.BinaryDivision) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Reads convert the stored text with CType, which accepts "True" or "False" in any letter
        ''' case and numeric strings (nonzero is True); any other text throws InvalidCastException.
        ''' Writes store CStr(Value), which is "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsScanSending() As Boolean
            Get
                Return CType(myScanSending, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsStatusNotify() As Boolean
            Get
                Return CType(myStatusNotify, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CType(myTotalCounterNotify, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' The value is derived from EncryptionSetting rather than stored: anything other than
        ''' "Off" reads as True, including "UserSslTsl", "StartTls" or an unrecognised string.
        ''' Without XmlIgnore, this property is serialized as well.
        ''' </summary>
        Public Property EnableEncryption() As Boolean

            Get
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                End If

                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Only False is acted on, and it resets the mode to Off. Assigning True leaves
                ' EncryptionSetting as it was, so a specific mode has to be set through
                ' EncryptionSetting.
                If Value = False Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
