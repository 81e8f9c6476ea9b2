' Holds a device's IEEE 802.1X connection and authentication state as two free-form strings. The
' Public Const values name the states those strings are expected to carry. Copy and Equals treat
' the pair as a value and compare both strings exactly.
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

#Region "Xml Field const"
        '-- Connect status
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"
        '-- Authenticate status
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        ''' <summary>
        ''' Has the same text "Error" as ConnectStatus_Error, so a raw value alone does not tell
        ''' which group it belongs to; the property holding it does.
        ''' </summary>
        Public Const AuthenticateStatus_Error As String = "Error"
#End Region

#Region "Field"
        ''' <summary>
        ''' The setters accept any text, including strings outside the constants above. Empty is the
        ''' state of a new instance, and Equals compares it like any other value.
        ''' </summary>
        Private myConnectStatus As String = ""
        Private myAuthenticateStatus As String = ""
#End Region

#Region "Property"
        Public Property ConnectStatus() As String
            Set(ByVal Value As String)
                myConnectStatus = Value
            End Set
            Get
                Return myConnectStatus
            End Get
        End Property

        Public Property AuthenticateStatus() As String
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
            Get
                Return myAuthenticateStatus
            End Get
        End Property

#End Region

        Public Function Copy() As CIeee8021xStatus

            Dim info As New CIeee8021xStatus
            With info
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return info
        End Function

        ''' <summary>
        ''' Comparison is ordinal and case-sensitive, so "connected" does not equal
        ''' ConnectStatus_Connected. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean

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
    End Class

End Namespace
