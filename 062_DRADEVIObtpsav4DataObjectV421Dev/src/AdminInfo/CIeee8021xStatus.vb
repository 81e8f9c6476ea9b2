' Records a device's IEEE 802.1X connection state and authentication state as two strings. Public
' constants name the expected values, but the properties accept any string, so the constants are a
' convention for callers rather than a limit the class enforces. Copy and Equals cover both
' strings.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Ieee8021x機能の利用状態をを定義したクラス
    ''' </summary>
    <XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

        ''' <summary>
        ''' Both fields start as empty strings and are compared with String.Equals. Assigning
        ''' Nothing to either property would therefore make Equals fail on this instance.
        ''' </summary>
        Private myConnectStatus As String               '接続状態
        ''' <summary>
        ''' Expected values are the AuthenticateStatus_ constants. Matching is exact, so
        ''' "authenticated" does not equal AuthenticateStatus_Authenticated. ConnectStatus_Error and
        ''' AuthenticateStatus_Error share the text "Error" and are told apart only by which
        ''' property holds them.
        ''' </summary>
        Private myAuthenticateStatus As String          '認証状態

        ''' <summary>接続状態を示す文字列 Connected</summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        ''' <summary>接続状態を示す文字列 Adhoc</summary>
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        ''' <summary>接続状態を示す文字列 Adhoc80211</summary>
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        ''' <summary>接続状態を示す文字列 NotConnected</summary>
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        ''' <summary>接続状態を示す文字列 DisConnected</summary>
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        ''' <summary>接続状態を示す文字列 Error</summary>
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>認証状態を示す文字列 Authenticated</summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        ''' <summary>認証状態を示す文字列 Authenticateing</summary>
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        ''' <summary>認証状態を示す文字列 Waiting</summary>
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        ''' <summary>認証状態を示す文字列 Disabled</summary>
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        ''' <summary>認証状態を示す文字列 Error</summary>
        Public Const AuthenticateStatus_Error As String = "Error"


        ''' <summary>接続状態を取得または設定します</summary>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal Value As String)
                myConnectStatus = Value
            End Set
        End Property

        ''' <summary>認証状態を取得または設定します</summary>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property

        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            myConnectStatus = ""
            myAuthenticateStatus = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CIeee8021xStatus
            ' Strings are immutable, so copying the references is enough to keep the copy
            ' unaffected by later property changes on Me.
            Dim retCIeee8021xStatus As CIeee8021xStatus = New CIeee8021xStatus()
            With retCIeee8021xStatus
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return retCIeee8021xStatus
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. The authentication state is
                ' checked only after the connection states match, and objInfo must not be Nothing.
                If Not Me.ConnectStatus.Equals(.ConnectStatus) Then
                    Return False
                End If
                If Not Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class


End Namespace
