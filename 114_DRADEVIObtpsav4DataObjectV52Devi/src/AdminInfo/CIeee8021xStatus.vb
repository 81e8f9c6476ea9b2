' Records an IEEE 802.1X link's connection state and authentication state as free strings, with
' public constants naming the values the code knows for each. Neither setter checks its value
' against the constants. Both fields start empty, so an unset status is an empty string rather
' than any listed value.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Ieee8021x ステータス情報
    ''' </summary>
    <XmlType( _
         TypeName:="Ieee8021xStatus" _
         )> _
    Public Class CIeee8021xStatus
        ''' <summary>
        ''' 接続状態
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        ''' <summary>
        ''' ConnectStatus_Error has the same text as AuthenticateStatus_Error, so the text alone
        ''' does not tell which group a value came from.
        ''' </summary>
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>
        ''' Equals compares this value ordinally, so a value that differs from a constant only in
        ''' letter case, such as connected, does not match Connected.
        ''' </summary>
        Private myConnectStatus As String = ""
        ''' <summary>
        ''' 接続状態
        ''' </summary>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal Value As String)
                myConnectStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証状態
        ''' </summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"

        Private myAuthenticateStatus As String = ""
        ''' <summary>
        ''' 認証状態
        ''' </summary>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CIeee8021xStatus
            ' Both values are strings assigned directly, so later changes to either object cannot
            ' alter the other.
            Dim objCopy As New CIeee8021xStatus()
            With objCopy
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                ' The connection state is checked before the authentication state; objInfo must
                ' not be Nothing.
                If (Me.ConnectStatus.Equals(.ConnectStatus) = False) Then
                    Return False
                End If
                If (Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
