' Holds the TCP socket settings as XML-serializable text: an enable flag, port numbers, and two
' on/off switches. Three Boolean views (IsEnable, IsUserSslTsl and IsAsciiMode) are marked
' XmlIgnore. They convert the same text fields with CBool and CStr, so the XML carries only the
' String properties. Copy duplicates the six strings into a new instance. Equals compares them in
' order and stops at the first mismatch.
Imports System
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ' nodeName = "TcpSocket"
    ' return match xpath: "/p:PageScopeWebServices/p:AdminSetting/p:Network/p:TcpSocket"

    <XmlType("TcpSocket")> _
    Public Class CTcpSocket

        ''' <summary>
        ''' Stored as text "False". IsEnable reads it with CBool, which accepts True/False in any
        ''' case or numeric text and raises InvalidCastException for anything else.
        ''' </summary>
        Private myEnable As String = "False"

        Public Property Enable() As String
            ' nodeName = "Enable"
            ' return match xpath: "Parent xpath"+dot+"/p:Enable"
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' The port is kept as text with no digit or range check and starts empty.
        ''' </summary>
        Private myPortNo As String = ""

        Public Property PortNo() As String
            ' nodeName = "PortNo"
            ' return match xpath: "Parent xpath"+dot+"/p:PortNo"
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' CStr(False) yields "False", the same text as the literal default on myEnable, so every
        ''' switch starts with identical text.
        ''' </summary>
        Private myUserSslTsl As String = CStr(False)

        Public Property UserSslTsl() As String
            ' nodeName = "UserSslTsl"
            ' return match xpath: "Parent xpath"+dot+"/p:UserSslTsl"
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property
        ''' <summary>
        ''' The getter runs CBool on the stored text and the setter writes CStr(value). Text such as
        ''' "On", or an empty string, makes the getter raise InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Empty by default, like PortNo; it is stored independently of the UserSslTsl switch.
        ''' </summary>
        Private mySslPortNo As String = ""

        Public Property SslPortNo() As String
            ' nodeName = "SslPortNo"
            ' return match xpath: "Parent xpath"+dot+"/p:SslPortNo"
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Also starts as "False" through CStr; IsAsciiMode reads and writes it the same way.
        ''' </summary>
        Private myAsciiMode As String = CStr(False)

        Public Property AsciiMode() As String
            ' nodeName = "AsciiMode"
            ' return match xpath: "Parent xpath"+dot+"/p:AsciiMode"
            Get
                Return myAsciiMode
            End Get
            Set(ByVal value As String)
                myAsciiMode = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal value As Boolean)
                myAsciiMode = CStr(value)
            End Set
        End Property

        Private myAsciiModePortNo As String = ""

        Public Property AsciiModePortNo() As String
            ' nodeName = "AsciiModePortNo"
            ' return match xpath: "Parent xpath"+dot+"/p:AsciiModePortNo"
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal value As String)
                myAsciiModePortNo = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクター			
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Function Copy : 本クラスののコピーを返します。
        ''' </summary>
        Public Function Copy() As CTcpSocket
            ' Strings are immutable, so plain assignment gives the new instance its own values for
            ' all six fields.
            Dim objInfo As New CTcpSocket()
            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 各項目値比較処理
        ''' </summary>		
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            ' objInfo must not be Nothing, and no field on Me may be Nothing, or this raises
            ' NullReferenceException.
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "False" and "false" differ
                ' here, though CBool reads both as False.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then
                    Return False
                End If
                If Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If
                If Not Me.AsciiMode.Equals(.AsciiMode) Then
                    Return False
                End If
                If Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) Then
                    Return False
                End If
            End With
            ' Reached only when all six fields match.
            Return True

        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Example: if Enable is "1", this returns True. Setting IsEnable = True then
                ' stores "True", and Equals against an instance still holding "1" returns False.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property


    End Class

End Namespace
