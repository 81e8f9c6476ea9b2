' Carries two strings that report IEEE 802.1X state, one for connection status and one for
' authentication status, and serializes them to XML under the type name Ieee8021xStatus. The
' constants give the values the code offers for each field, but the setters store any string
' unchecked. Copy and Equals work field by field.
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>
    ''' IEEE 802.1X status information
    ''' </summary>
    <XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus
        ''' <summary>
        ''' ConnectStatus_Error and AuthenticateStatus_Error share the text "Error", so that value
        ''' alone does not say which field it came from.
        ''' </summary>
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
        Public Const AuthenticateStatus_Error As String = "Error"

        ''' <summary>
        ''' Both fields start as empty strings because Equals calls .Equals on them directly.
        ''' Neither may be set to Nothing.
        ''' </summary>
        Private myConnectStatus As String = ""
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal value As String)
                myConnectStatus = value
            End Set
        End Property

        Private myAuthenticateStatus As String = ""
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                myAuthenticateStatus = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CIeee8021xStatus
            Dim retObj As New CIeee8021xStatus()
            With retObj
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' The string comparison is ordinal and case-sensitive, so "connected" does not equal
        ''' ConnectStatus_Connected. objInfo must not be Nothing, because it is dereferenced without
        ''' a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                If Not Me.ConnectStatus.Equals(.ConnectStatus) Then Return False
                If Not Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
