' Serializable record of a device's IEEE 802.1X state, held as two strings: connection status and
' authentication status. Each property has a set of named constant values listed beside it. The
' setters accept any string, and nothing checks a value against the constants. Copy copies both
' strings into a new object, and Equals compares them in that order.
Namespace AdminInfo
    <Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus
        'ConnectStatus
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        ''' <summary>
        ''' ConnectStatus_Error and AuthenticateStatus_Error have the same text "Error", so the
        ''' value alone does not show which property it came from.
        ''' </summary>
        Public Const ConnectStatus_Error As String = "Error"
        Private myConnectStatus As String
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal Value As String)
                myConnectStatus = Value
            End Set
        End Property

        'AuthenticateStatus
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"
        Private myAuthenticateStatus As String
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property

        ''' <summary>
        ''' Both strings start empty rather than Nothing, so Equals, which calls String.Equals on
        ''' this object's values, does not throw on a new object.
        ''' </summary>
        Public Sub New()
            myConnectStatus = ""
            myAuthenticateStatus = ""
        End Sub

        'Method
        Public Function Copy() As CIeee8021xStatus
            Copy = New CIeee8021xStatus
            With Copy
                .ConnectStatus = ConnectStatus
                .AuthenticateStatus = AuthenticateStatus
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "connected" does not equal
                ' ConnectStatus_Connected; objInfo must not be Nothing.
                If Not ConnectStatus.Equals(objInfo.ConnectStatus) Then Return False
                If Not AuthenticateStatus.Equals(objInfo.AuthenticateStatus) Then Return False

                Return True
            End With
        End Function


    End Class
End Namespace
