' Carries two status strings, a connection status and an authentication status, with named
' constants for the values those strings are meant to take. Copy makes an independent instance and
' Equals compares both strings. The XmlType attribute sets the XML type name to Ieee8021xStatus.
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>
    ''' The ConnectStatus_ and AuthenticateStatus_ constants are not enforced by the setters, which
    ''' accept any string. Both Error constants hold the same text "Error", so a value alone does
    ''' not tell which kind of status it came from.
    ''' </summary>
    <XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

#Region " Define "
        '''<summary>接続状態(BS-422対応で必要)</summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        '''<summary>接続状態ad-hoc(BS-422対応で必要)</summary>
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        '''<summary>接続状態ad-hoc80211(BS-422対応で必要)</summary>
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        '''<summary>接続状態NotConnected(BS-422対応で必要)</summary>
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        '''<summary>接続状態DisConnected(BS-422対応で必要)</summary>
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        '''<summary>接続状態Error(BS-422対応で必要)</summary>
        Public Const ConnectStatus_Error As String = "Error"

        '''<summary>認証状態Authenticated(BS-422対応で必要)</summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        '''<summary>認証状態Authenticateing(BS-422対応で必要)</summary>
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        '''<summary>認証状態Waiting(BS-422対応で必要)</summary>
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        '''<summary>認証状態Disabled(BS-422対応で必要)</summary>
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        '''<summary>認証状態Error(BS-422対応で必要)</summary>
        Public Const AuthenticateStatus_Error As String = "Error"
#End Region

#Region " Field "
        ''' <summary>
        ''' Both fields start as empty strings rather than Nothing, so Equals can call String.Equals
        ''' on a fresh instance.
        ''' </summary>
        Private myConnectStatus As String = ""
        Private myAuthenticateStatus As String = ""
#End Region

#Region " Prop"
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
#End Region

#Region " Method "
        Public Function Copy() As CIeee8021xStatus
            Dim objResult As New CIeee8021xStatus()
            ' Strings cannot be changed in place, so copying the references is enough to make the
            ' copy independent.
            objResult.ConnectStatus = Me.ConnectStatus
            objResult.AuthenticateStatus = Me.AuthenticateStatus

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' objInfo must not be Nothing, and neither may this instance's properties. Each is
            ' compared with ordinal, case-sensitive String.Equals, so "connected" does not equal
            ' ConnectStatus_Connected.
            With objInfo
                If Me.ConnectStatus.Equals(.ConnectStatus) = False Then
                    Return False
                End If
                If Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
