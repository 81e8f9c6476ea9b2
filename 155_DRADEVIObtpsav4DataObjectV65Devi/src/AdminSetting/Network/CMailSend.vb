' Holds the mail-sending settings as strings and nested parameter objects, so that XmlSerializer
' can read and write them under the element name MailSend. The constructor gives every field a
' non-null default, and Copy and Equals rely on those defaults. Copy builds a fresh instance and
' overwrites each field, cloning nested objects through their own Copy. Equals walks the same
' fields and stops at the first difference. The Boolean wrappers at the end view the
' "True"/"False" string fields as Boolean values and are kept out of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend

        ''' <summary>
        ''' Kept as text holding "True" or "False" so it serializes as a plain string; IsEnable
        ''' reads and writes this same field as a Boolean.
        ''' </summary>
        Private myEnable As String
        Private myScanSending As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myFrom As String
        Private myReplyTo As String
        ''' <summary>
        ''' Nested settings object; Copy clones it and Equals calls its Equals, so it must not be
        ''' Nothing when either runs.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength
        ''' <summary>
        ''' Holds one of the ENCRYPTIONTYPE_ values; EnableEncryption treats any text other than
        ''' ENCRYPTIONTYPE_OFF as encryption on.
        ''' </summary>
        Private myEncryptionSetting As String
        Private mySslTslPortNo As String
        ''' <summary>
        ''' Like Enable, this is text for XML, with IsStatusNotify as its Boolean view.
        ''' </summary>
        Private myStatusNotify As String
        Private myTotalCounterNotify As String
        Private myMdn As CMdn
        Private myAuthentication As CMailSendAuthentication
        ''' <summary>
        ''' Holds a SendMode_ string; those constants run from 30 to 300 seconds in steps of 30.
        ''' </summary>
        Private myTimeOut As String
        Private mySMTPServerLoadReductionSetting As String
        Private myServerLimit As CServerLimit
        Private myBinaryDivision As CBinaryDivision

#Region "Constant"

        ''' <summary>
        ''' Values for EncryptionSetting; EnableEncryption compares only against ENCRYPTIONTYPE_OFF.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL = "UserSslTsl"            'Use SSL/TSL
        Public Const ENCRYPTIONTYPE_STARTTLS = "StartTls"           'Use STARTTLS
        Public Const ENCRYPTIONTYPE_OFF = "Off"
        Public Const SendMode_30sec = "30"
        Public Const SendMode_60sec = "60"
        Public Const SendMode_90sec = "90"
        Public Const SendMode_120sec = "120"
        Public Const SendMode_150sec = "150"
        Public Const SendMode_180sec = "180"
        Public Const SendMode_210sec = "210"
        Public Const SendMode_240sec = "240"
        Public Const SendMode_270sec = "270"
        Public Const SendMode_300sec = "300"
        ''' <summary>
        ''' Choices for SMTPServerLoadReductionSetting, stored as their literal text; the
        ''' constructor picks the binary division one.
        ''' </summary>
        Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision = "ServerSendAfterBinaryDivision"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop = "ServerCapacityLimitSendStop"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL = "ServerCapacityLimitDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL = "ServerAlwaysSendDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone = "ServerLoadReductionUseNone"

#End Region

#Region "Proparty"

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property ScanSending As String
            Get
                Return myScanSending
            End Get
            Set(ByVal value As String)
                myScanSending = value
            End Set
        End Property

        Public Property ServerAddress As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property PortNo As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property From As String
            Get
                Return myFrom
            End Get
            Set(ByVal value As String)
                myFrom = value
            End Set
        End Property

        Public Property ReplyTo As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal value As String)
                myReplyTo = value
            End Set
        End Property

        Public Property VerificationStrength As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Public Property EncryptionSetting As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal value As String)
                myEncryptionSetting = value
            End Set
        End Property

        Public Property SslTslPortNo As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        Public Property StatusNotify As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal value As String)
                myStatusNotify = value
            End Set
        End Property

        Public Property TotalCounterNotify As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property

        Public Property Mdn As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal value As CMdn)
                myMdn = value
            End Set
        End Property

        ''' <summary>
        ''' The element name is given explicitly and matches the property name, so renaming the
        ''' property alone leaves the XML unchanged.
        ''' </summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication As CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal value As CMailSendAuthentication)
                myAuthentication = value
            End Set
        End Property

        Public Property TimeOut As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property SMTPServerLoadReductionSetting As String
            Get
                Return mySMTPServerLoadReductionSetting
            End Get
            Set(ByVal value As String)
                mySMTPServerLoadReductionSetting = value
            End Set
        End Property

        Public Property ServerLimit As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal value As CServerLimit)
                myServerLimit = value
            End Set
        End Property

        Public Property BinaryDivision As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal value As CBinaryDivision)
                myBinaryDivision = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Sets the string flags to "False", the text fields to empty, encryption to off, the
        ''' timeout to 60 seconds and load reduction to binary division, and creates fresh nested
        ''' objects. Copy and Equals call members on these fields, so they depend on every one being
        ''' non-null.
        ''' </summary>
        Sub New()
            myEnable = "False"
            myScanSending = "False"
            myServerAddress = ""
            myPortNo = ""
            myFrom = ""
            myReplyTo = ""
            myVerificationStrength = New CVerificationStrength
            myEncryptionSetting = ENCRYPTIONTYPE_OFF
            mySslTslPortNo = ""
            myStatusNotify = "False"
            myTotalCounterNotify = "False"
            myMdn = New CMdn
            myAuthentication = New CMailSendAuthentication
            myTimeOut = SendMode_60sec
            mySMTPServerLoadReductionSetting = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision
            myServerLimit = New CServerLimit
            myBinaryDivision = New CBinaryDivision
        End Sub
        ''' <summary>
        ''' Returns a deep copy. Strings are assigned directly because .NET strings are immutable,
        ''' while the five nested objects are cloned through their own Copy, so editing the copy's
        ''' nested settings does not touch the original. All defaults that New placed on the copy
        ''' are overwritten.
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

                .VerificationStrength = Me.VerificationStrength.Copy

                .EncryptionSetting = Me.EncryptionSetting
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
                .TotalCounterNotify = Me.TotalCounterNotify

                .Mdn = Me.Mdn.Copy

                .Authentication = Me.Authentication.Copy

                .TimeOut = Me.TimeOut
                .SMTPServerLoadReductionSetting = Me.SMTPServerLoadReductionSetting
                .ServerLimit = Me.ServerLimit.Copy
                .BinaryDivision = Me.BinaryDivision.Copy

            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares the seventeen fields in order, returning False at the first mismatch and True
        ''' only when all of them match. Strings use String.Equals, which is ordinal and
        ''' case-sensitive, so "false" and "False" differ; nested objects use their own Equals.
        ''' objInfo must not be Nothing, and Me's fields must be non-null, because Equals is called
        ''' on them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.ScanSending.Equals(.ScanSending) = False Then
                    Return False
                End If
                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.From.Equals(.From) = False Then
                    Return False
                End If
                If Me.ReplyTo.Equals(.ReplyTo) = False Then
                    Return False
                End If
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If
                If Me.EncryptionSetting.Equals(.EncryptionSetting) = False Then
                    Return False
                End If
                If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then
                    Return False
                End If
                If Me.StatusNotify.Equals(.StatusNotify) = False Then
                    Return False
                End If
                If Me.TotalCounterNotify.Equals(.TotalCounterNotify) = False Then
                    Return False
                End If
                If Me.Mdn.Equals(.Mdn) = False Then
                    Return False
                End If
                If Me.Authentication.Equals(.Authentication) = False Then
                    Return False
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
                If Me.SMTPServerLoadReductionSetting.Equals(.SMTPServerLoadReductionSetting) = False Then
                    Return False
                End If
                If Me.ServerLimit.Equals(.ServerLimit) = False Then
                    Return False
                End If
                If Me.BinaryDivision.Equals(.BinaryDivision) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Boolean view of Enable, excluded from XML. Reading uses VB's String-to-Boolean
        ''' conversion, so the field must hold "True", "False" (any case) or a number, or the
        ''' conversion throws InvalidCastException. Writing stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, applied to ScanSending.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsScanSending As Boolean
            Get
                Return myScanSending
            End Get
            Set(ByVal value As Boolean)
                myScanSending = value
            End Set
        End Property


        ''' <summary>
        ''' Same conversion as IsEnable, applied to StatusNotify.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsStatusNotify As Boolean
            Get
                Return myStatusNotify
            End Get
            Set(ByVal value As Boolean)
                myStatusNotify = value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, applied to TotalCounterNotify.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify As Boolean
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As Boolean)
                myTotalCounterNotify = value
            End Set
        End Property

        ''' <summary>
        ''' Not marked XmlIgnore, so XmlSerializer also writes and reads it as an element. Reading
        ''' returns False only when EncryptionSetting equals ENCRYPTIONTYPE_OFF, so an empty or
        ''' unknown value reads as True. Setting False forces ENCRYPTIONTYPE_OFF, while setting True
        ''' leaves the field as it is, so turning encryption on takes an assignment to
        ''' EncryptionSetting.
        ''' </summary>
        Public Property EnableEncryption As Boolean
            Get
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = False Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
