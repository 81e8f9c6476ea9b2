' Holds the raw TCP socket settings as strings for XML serialization: an enable flag, a plain
' port, an SSL/TLS switch with its port, and an ASCII-mode switch with its port. The three flags
' get Boolean views through XmlIgnore'd IsXxx properties. The three port numbers stay text and are
' never parsed here. Copy and Equals cover all six fields.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CTcpSocket

#Region " Const Section "
#End Region

#Region " Field Section "
        Private myEnable As String = "False"
        ''' <summary>
        ''' Ports start empty; nothing here checks that they are numeric or in range.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' CStr(False) yields "False", the same text as the literal used for myEnable, so all three
        ''' flags start in the same form.
        ''' </summary>
        Private myUserSslTsl As String = CStr(False)
        Private mySslPortNo As String = ""
        Private myAsciiMode As String = CStr(False)
        Private myAsciiModePortNo As String = ""
#End Region

#Region " Property Section "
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
        ''' <summary>
        ''' Stored text of the SSL/TLS switch; IsUserSslTsl reads and writes it.
        ''' </summary>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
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
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property
#End Region

#Region " Constructor Section "
        Public Sub New()

        End Sub
#End Region

#Region " Method Section "
        ''' <summary>
        ''' Every field is a string, so field-by-field assignment gives a copy that shares nothing
        ''' mutable with the source.
        ''' </summary>
        Public Function Copy() As CTcpSocket
            Dim objNew As New CTcpSocket
            With objNew
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' Compares text, not numbers: PortNo "80" and "080" are unequal. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                ElseIf Not Me.UserSslTsl.Equals(.UserSslTsl) Then
                    Return False
                ElseIf Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return False
                ElseIf Not Me.AsciiMode.Equals(.AsciiMode) Then
                    Return False
                ElseIf Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region " IsXxx Property Section "
        ''' <summary>
        ''' CBool throws InvalidCastException when the stored text is empty or is neither Boolean
        ''' nor numeric.
        ''' </summary>
        <XmlIgnore()> _
        Public Overloads Property IsEnable() As Boolean
            Get
                Return CBool(Me.Enable)
            End Get
            Set(ByVal Value As Boolean)
                Me.Enable = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Overloads Property IsUserSslTsl() As Boolean
            Get
                Return CBool(Me.UserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                Me.UserSslTsl = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Turning the mode off only stores "False"; AsciiModePortNo is left as it was.
        ''' </summary>
        <XmlIgnore()> _
        Public Overloads Property IsAsciiMode() As Boolean
            Get
                Return CBool(Me.AsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                Me.AsciiMode = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
