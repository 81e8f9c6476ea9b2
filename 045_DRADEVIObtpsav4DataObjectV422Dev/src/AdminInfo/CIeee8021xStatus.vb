' Records an IEEE 802.1X connection status and authentication status as two strings, with public
' constants listing the values used for each. The setters do not check values against the
' constants, so any text can be stored. Copy and Equals work on the raw text.
Namespace AdminInfo

    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> Public Class CIeee8021xStatus

#Region " Declare "
        Private myConnectStatus As String
        Private myAuthenticateStatus As String

#End Region
#Region " Define Collection of Status "

        ''' <summary>
        ''' Both constant sets contain "Error", so the same text has a different meaning depending
        ''' on which property holds it.
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        ''' <summary>
        ''' Comparisons on these strings are exact and case-sensitive, so a stored value has to
        ''' match a constant's spelling letter for letter to be recognized as that constant.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"
#End Region

#Region " Utilities "
        Public Property ConnectStatus() As String
            Get
                Return Me.myConnectStatus
            End Get
            Set(ByVal Value As String)
                Me.myConnectStatus = Value
            End Set
        End Property
        Public Property AuthenticateStatus() As String
            Get
                Return Me.myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                Me.myAuthenticateStatus = Value
            End Set
        End Property
        ''' <summary>
        ''' Both statuses start as empty strings, which match none of the constants until the
        ''' properties are set.
        ''' </summary>
        Public Sub New()
            myConnectStatus = ""
            myAuthenticateStatus = ""
        End Sub
#End Region

#Region " Method "

        Public Function Copy() As CIeee8021xStatus
            Dim objInfo As New CIeee8021xStatus()
            With objInfo
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return objInfo
        End Function

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "Error" and "error" differ; a
                ' Nothing status on this side throws, and objInfo itself must not be Nothing.
                If Not Me.ConnectStatus.Equals(.ConnectStatus) Then Return False
                If Not Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class


End Namespace
