' Holds mail reception settings, serialized under the type name MailReceive. These cover the
' server type, address and ports, the account, the poll interval, the APOP and SSL/TLS flags, and
' nested objects for verification strength, auto receive checks and printing. Every flag is
' "True"/"False" text except MdnResult, which uses "On"/"Off", and XmlIgnore Is* properties
' convert each flag to Boolean. Copy and Equals include PasswordEnable, which is kept out of the
' XML. So two instances that serialize to the same XML can still compare unequal.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

    '*****************************************************************************
    ' 機能      : メール受信クラス
    '*****************************************************************************
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

        '# ifdef 受信間隔
        Public Const ReceiveMode_30sec As String = "30" '# 30秒受信
        ''' <summary>
        ''' These are poll interval choices in seconds, as text, from 30 to 300 in steps of 30.
        ''' TimeOut defaults to the 30-second value, but its setter accepts any string, not only
        ''' these.
        ''' </summary>
        Public Const ReceiveMode_60sec As String = "60" '# 60秒受信
        Public Const ReceiveMode_90sec As String = "90" '# 90秒受信
        Public Const ReceiveMode_120sec As String = "120" '# 120秒受信
        Public Const ReceiveMode_150sec As String = "150" '# 150秒受信
        Public Const ReceiveMode_180sec As String = "180" '# 180秒受信
        Public Const ReceiveMode_210sec As String = "210" '# 210秒受信
        Public Const ReceiveMode_240sec As String = "240" '# 240秒受信
        Public Const ReceiveMode_270sec As String = "270" '# 270秒受信
        Public Const ReceiveMode_300sec As String = "300" '# 300秒受信
        '# endif

        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>
        ''' MdnResult stores "On" or "Off" rather than the "True"/"False" used by the other flags,
        ''' and IsMdnResult converts between the two.
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myServerType As String = ""
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Private myServerAddress As String = ""
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Private myUser As String = ""
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' <summary>
        ''' Password is a public property without XmlIgnore, so it is written to the XML and
        ''' compared in Equals like any other field.
        ''' </summary>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Private myTimeOut As String = ReceiveMode_30sec
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Private myApop As String = Boolean.FalseString
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "False" and is read as a Boolean through IsUserSslTsl.
        ''' </summary>
        Private myUserSslTsl As String = Boolean.FalseString
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property

        ''' <summary>
        ''' The field initializers mean each nested object starts non-null. Copy and Equals call
        ''' members on them with no null check, so assigning Nothing through a setter makes those
        ''' calls throw.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Private mySslTslPortNo As String = ""
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this value out of the XML. After deserialization it always holds the
        ''' default "False" until code sets it.
        ''' </summary>
        Private myPasswordEnable As String = Boolean.FalseString
        <XmlIgnore()> Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "On", so a new instance reads IsMdnResult as True.
        ''' </summary>
        Private myMdnResult As String = MdnResult_On
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property

        Private myAutoReceiveCheck As New Parameter.CAutoReceiveCheck
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property


        Private myMailReceivePrint As New Parameter.CMailReceivePrint
        Public Property MailReceivePrint() As Parameter.CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal value As Parameter.CMailReceivePrint)
                myMailReceivePrint = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are reused because they are immutable. The three nested objects go through their
        ''' own Copy, so the new instance shares none of their references. PasswordEnable is copied
        ''' even though it never reaches the XML.
        ''' </summary>
        Public Function Copy() As CMailReceive
            Dim objNew As New CMailReceive
            objNew.Enable = Me.Enable
            objNew.ServerType = Me.ServerType
            objNew.ServerAddress = Me.ServerAddress
            objNew.PortNo = Me.PortNo
            objNew.User = Me.User
            objNew.Password = Me.Password
            objNew.TimeOut = Me.TimeOut
            objNew.Apop = Me.Apop
            objNew.UserSslTsl = Me.UserSslTsl
            objNew.VerificationStrength = Me.VerificationStrength.Copy
            objNew.SslTslPortNo = Me.SslTslPortNo

            objNew.PasswordEnable = Me.PasswordEnable
            objNew.MdnResult = Me.MdnResult

            objNew.AutoReceiveCheck = Me.AutoReceiveCheck.Copy
            objNew.MailReceivePrint = Me.MailReceivePrint.Copy

            Return objNew
        End Function

        ''' <summary>
        ''' This is an overload taking CMailReceive. Each string comparison is ordinal and
        ''' case-sensitive, so "false" and "False" differ even though IsApop reads both as False.
        ''' The method returns False at the first difference. A Nothing argument throws
        ''' NullReferenceException, and so does a property on this side that is set to Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.ServerType.Equals(.ServerType) Then
                    Return False
                End If
                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.User.Equals(.User) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.Apop.Equals(.Apop) Then
                    Return False
                End If
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then
                    Return False
                End If
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then
                    Return False
                End If
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If
                If Not Me.MdnResult.Equals(.MdnResult) Then
                    Return False
                End If
                If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then
                    Return False
                End If
                If Not Me.MailReceivePrint.Equals(.MailReceivePrint) Then
                    Return False
                End If

                Return True
            End With
        End Function

        ''' <summary>
        ''' VB conversion accepts "True"/"False" in any case, or numeric text with zero as False.
        ''' Any other text, an empty string included, throws InvalidCastException. The setter writes
        ''' "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, applied to the UserSslTsl field.
        ''' </summary>
        <XmlIgnore()> Public Property IsUserSslTsl() As Boolean
            Get
                Return CType(myUserSslTsl, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsApop() As Boolean
            Get
                Return CType(myApop, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myApop = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' This works on the XmlIgnore field, so its value lives only in memory.
        ''' </summary>
        <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
            Get
                Return CType(myPasswordEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Only the exact text "On" reads True; "on", "True" and an empty string all read False.
        ''' The setter writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()> Public Property IsMdnResult() As Boolean
            Get
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property


    End Class

End Namespace
