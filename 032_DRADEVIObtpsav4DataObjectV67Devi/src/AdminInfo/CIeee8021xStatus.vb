' Carries two status strings for an IEEE 802.1X connection, with constants listing the expected
' values, although the properties accept any string. Copy builds a new instance field by field,
' and Equals compares both strings in order.
Imports System.Xml.Serialization
Namespace AdminInfo
    ''' Device内部の情報
    <xmltype(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

        ''' <summary>
        ''' Reference values for ConnectStatus. The setter does not check against them, and
        ''' comparison is exact, so a value that differs only in case does not match.
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>
        ''' Reference values for AuthenticateStatus. AuthenticateStatus_Error has the same text as
        ''' ConnectStatus_Error, so the two compare equal as strings.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"

        ''状態
        Private myConnectStatus As String
        Public Property ConnectStatus() As String
            Get
                Return (myConnectStatus)
            End Get
            Set(ByVal Value As String)
                myConnectStatus = Value
            End Set
        End Property
        ''認証
        Private myAuthenticateStatus As String
        Public Property AuthenticateStatus() As String
            Get
                Return (myAuthenticateStatus)
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property
        ''コンストラクタ
        Public Sub New()
            ' Both fields start as empty strings so Equals can call String.Equals on them without
            ' a null check.
            Me.myConnectStatus = ""
            Me.myAuthenticateStatus = ""
        End Sub

        Public Function Copy() As CIeee8021xStatus
            Dim objResult As New CIeee8021xStatus()
            With objResult
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return (objResult)
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing, and neither may this instance's properties, or a
        ''' NullReferenceException is thrown. This overload takes a typed argument and does not
        ''' override Object.Equals, so calls made through Object use reference equality.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                If (Me.ConnectStatus.Equals(.ConnectStatus) = False) Then Return (False)
                If (Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False) Then Return (False)
            End With
            Return (True)
        End Function

    End Class
End Namespace
