' Stores host and port text for a destination reached by IP address. It provides copy, comparison
' and defaulting, and builds a key string from the two fields.
Option Strict On
Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CIPAddressFaxMode
        Private myHost As String
        Private myPortNo As String


        Public Property Host() As String
            Get
                Return Me.myHost
            End Get
            Set(ByVal Value As String)
                Me.myHost = Value
            End Set
        End Property


        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property


        ''' <summary>
        ''' Both fields start as "". SetDefault instead sets the port to "25", so a new instance and
        ''' a defaulted one do not compare equal.
        ''' </summary>
        Public Sub New()
            Me.myHost = ""
            Me.myPortNo = ""
        End Sub

        Public Function Copy() As CIPAddressFaxMode
            Dim objIPAddressFaxMode As New CIPAddressFaxMode()

            With objIPAddressFaxMode
                .Host = Me.Host
                .PortNo = Me.PortNo
            End With

            Return objIPAddressFaxMode
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressFaxMode) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison; objInfo must not be Nothing.
                If Not Me.Host.Equals(.Host) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            Me.myHost = ""
            Me.myPortNo = "25"
        End Sub

        ''' <summary>
        ''' 一意のキーを取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Each field is followed by CR LF, which keeps the boundary between them. Host "ab"
            ' with port "c" gives ab, CRLF, c, CRLF, which differs from host "a" with port "bc".
            Dim sb As New StringBuilder()

            sb.Append(Me.myHost)
            sb.Append(ControlChars.CrLf)
            sb.Append(Me.myPortNo)
            sb.Append(ControlChars.CrLf)

            Return sb.ToString()
        End Function

    End Class
End Namespace
