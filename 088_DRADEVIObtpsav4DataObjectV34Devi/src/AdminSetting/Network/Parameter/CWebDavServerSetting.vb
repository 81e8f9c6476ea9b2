' Holds the WebDAV server settings as strings that XML serialization writes, with Boolean views
' over them. Enable, Ssl and CounterPassword are serialized, but IsEnable and
' IsCounterPasswordWrite are XmlIgnore, so the password write flag exists only in memory and Copy
' has to carry it across by hand. Equals compares Enable through its Boolean view, and it looks at
' the password only when the write flag is set.
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Web Dav Server Setting 情報[DOM0001-App003/新規]
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="WebDavServerSetting")> _
    Public Class CWebDavServerSetting
        ''' <summary>
        ''' Starts as "Off", so a new instance reads as disabled through IsEnable.
        ''' </summary>
        Private myEnable As String = CWebDavServerSetting.ENABLE_OFF
        Private mySSL As String = CWebDavServerSetting.SSL_OFF
        Private myCounterPassword As String = ""
        ''' <summary>
        ''' Its only property is XmlIgnore, so a deserialized instance starts with False here and
        ''' keeps it until code sets IsCounterPasswordWrite.
        ''' </summary>
        Private myCounterPasswordWrite As Boolean = False
        Public Const ENABLE_ON As String = "On"
        Public Const ENABLE_OFF As String = "Off"
        Public Const SSL_OFF As String = "Off"
        Public Const SSL_ONLY As String = "SslOnly"
        Public Const SSL_BOTH As String = "SslBoth"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Ssl() As String
            Get
                Return mySSL
            End Get
            Set(ByVal Value As String)
                mySSL = Value
            End Set
        End Property

        Public Property CounterPassword() As String
            Get
                Return myCounterPassword
            End Get
            Set(ByVal Value As String)
                myCounterPassword = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>
        ''' The strings are assigned directly because they cannot change. The flag line is the only
        ''' way the write flag reaches the clone, since serialization does not carry it.
        ''' </summary>
        Public Function Copy() As CWebDavServerSetting
            Dim webDavServerSetting As New CWebDavServerSetting
            With webDavServerSetting
                .Enable = Me.Enable
                .Ssl = Me.Ssl
                .CounterPassword = Me.CounterPassword
                .IsCounterPasswordWrite = Me.IsCounterPasswordWrite
            End With
            Return webDavServerSetting
        End Function
        ''' <summary>
        ''' The argument must not be Nothing, because the With block reads its members directly.
        ''' Enable is compared through IsEnable, so "Off" and "" count as the same. CounterPassword
        ''' counts only when both sides have the write flag set: two instances with the flag False
        ''' and passwords "a" and "b" are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavServerSetting) As Boolean
            With objInfo
                If Me.IsEnable <> .IsEnable Then
                    Return False
                End If
                If Me.Ssl <> .Ssl Then
                    Return False
                End If
                If Me.IsCounterPasswordWrite <> .IsCounterPasswordWrite Then
                    Return False
                End If
                If Me.IsCounterPasswordWrite Then
                    If Me.CounterPassword <> .CounterPassword Then
                        Return False
                    End If
                End If
            End With
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only text equal to ENABLE_ON reads as True. Any other value, including "", reads
                ' as False.
                If myEnable = CWebDavServerSetting.ENABLE_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = CWebDavServerSetting.ENABLE_ON
                Else
                    myEnable = CWebDavServerSetting.ENABLE_OFF
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsCounterPasswordWrite() As Boolean
            Get
                Return myCounterPasswordWrite
            End Get
            Set(ByVal Value As Boolean)
                myCounterPasswordWrite = Value
            End Set
        End Property

    End Class

End Namespace
