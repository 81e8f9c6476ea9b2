' Holds one TCP socket raw-print setting as six strings, each with a plain property, so the XML
' serializer writes every value as text under the "TcpSocket" type name. Three of the strings
' (enable, SSL/TLS use and ASCII mode) hold Boolean text, and the XmlIgnore Is* properties read
' and write them as Boolean values through CBool and CStr. Copy and Equals both walk the same six
' properties. When a string property is added, it has to be added to both so that copies and
' comparisons stay complete.
Imports System
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace AdminSetting.Network
    ' *********************************************************************************
    '	TCPSocket(RAW)オブジェクト定義クラス
    '
    '	機能：TCPSocket(RipLPD)の情報を格納する
    '	補足：
    ' *********************************************************************************
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

        ''' <summary>
        ''' Boolean.FalseString is the text "False". That is the same text CStr(False) gives for the
        ''' other flags, so every flag starts in the form CBool can read back.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' The port numbers are kept as text and start empty. Nothing in this class checks that
        ''' they are numeric.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' CStr(False) yields "False" under the current culture's Boolean formatting, which is what
        ''' IsUserSslTsl later parses with CBool.
        ''' </summary>
        Private myUserSslTsl As String = CStr(False)
        Private mySslPortNo As String = ""

        Private myAsciiMode As String = CStr(False)
        Private myAsciiModePortNo As String = ""
        '**************************************************
        '*プロパティ定義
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

        Public Property UserSslTsl() As String
            'User SSL/TLS
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        Public Property SslPortNo() As String
            'SSL port number
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        'ASCII mode
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property


        ' GSF362
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                Me.myAsciiModePortNo = Value
            End Set
        End Property

        '***************************************************

        '***************************************************
        '* メソッド定義
        '***************************************************
        '* Function Name : Copy
        '*
        '* 機能 : オブジェクトのコピーを行う
        '*
        '* 戻り値 : CTcpSocket
        '*
        '* 機能説明 : 自身のコピーを行い値を返します
        '*
        '* 備考 : Network Admin Common
        '*
        '***************************************************
        Public Function Copy() As CTcpSocket
            ' Builds a new instance and assigns each property in turn. Strings are immutable, so
            ' sharing them between the original and the copy is enough to make the copy
            ' independent.
            Dim wkObj As New CTcpSocket

            With wkObj
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With

            ' Assigning to the function name sets the return value, and the function then ends
            ' normally.
            Copy = wkObj


        End Function

        '*********************************************
        '* Function Name : Equals
        '* 機能 : 比較を行う
        '* 戻り値  : True 比較元と同値である  False 比較元と異なる値が存在する
        '*
        '* 機能説明 : 比較元と比較を行う
        '* 備考 :
        '*********************************************
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean

            ' objInfo must not be Nothing, because the first member access on it would throw.
            ' String.Equals compares ordinally, so "True" and "true" count as different here, even
            ' though the Is* properties would read both as True.
            With objInfo

                If Enable.Equals(.Enable) = False Then
                    ' Exit Function in a Boolean function returns the default value False. Each
                    ' mismatch therefore ends the comparison with False, the same result as the
                    ' explicit Return False at the last check.
                    Exit Function
                End If

                If PortNo.Equals(.PortNo) = False Then
                    Exit Function
                End If


                If UserSslTsl.Equals(.UserSslTsl) = False Then
                    Exit Function
                End If

                If SslPortNo.Equals(.SslPortNo) = False Then
                    Exit Function
                End If

                If AsciiMode.Equals(.AsciiMode) = False Then
                    Exit Function
                End If

                If AsciiModePortNo.Equals(.AsciiModePortNo) = False Then
                    Return False
                End If
            End With

            Return True

        End Function


        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the Enable string is
        ''' serialized and the value is not written twice.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The stored text must be something CBool can convert, such as the "True" or
                ' "False" that the setter writes. Text like an empty string would throw an
                ' InvalidCastException here.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the Boolean back as "True" or "False". That text is what the Enable
                ' property then returns and what gets serialized.
                myEnable = CStr(Value)
            End Set
        End Property


        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property


        'ASCII mode
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
