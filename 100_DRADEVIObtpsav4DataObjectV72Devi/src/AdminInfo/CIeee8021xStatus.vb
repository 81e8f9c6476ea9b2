' Records the connection state and the authentication state of an IEEE 802.1X link as two free
' strings, with named constants for the values callers are expected to use. Copy and Equals work
' field by field, and the setters do not check values against the constants.
Namespace AdminInfo

    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus
        ' Member Variables
        Private myConnectStatus As String
        Private myAuthenticateStatus As String

        ' Enum
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        ''' <summary>
        ''' Both sets share the text "Error", so the stored value alone does not show which property
        ''' it came from.
        ''' </summary>
        Public Const AuthenticateStatus_Error As String = "Error"

        ' Properties
        ' Property
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal value As String)
                myConnectStatus = value
            End Set
        End Property

        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                myAuthenticateStatus = value
            End Set
        End Property

        Public Sub New()
            myConnectStatus = ""
            myAuthenticateStatus = ""
        End Sub

        Public Function Copy() As CIeee8021xStatus
            Dim _obj As CIeee8021xStatus = New CIeee8021xStatus
            With Me
                _obj.ConnectStatus = .ConnectStatus
                _obj.AuthenticateStatus = .AuthenticateStatus
            End With

            Return _obj
        End Function

        ''' <summary>
        ''' objInfo and both of this object's strings must be non-Nothing. The constructor's empty
        ''' strings meet the second condition until a setter stores Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                If Me.ConnectStatus.Equals(.ConnectStatus) = False Then Return False
                If Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
