' Holds a connect status and an authenticate status as plain strings, with public constants that
' list the texts those fields are meant to carry; the setters do not check values against the
' constants. Copy makes a new instance holding both strings. Equals compares them as exact,
' case-sensitive text, connect status first.
Option Explicit On
Option Strict On

Imports System

Namespace AdminInfo

    ''' <summary>
    ''' XmlSerializer names this type Ieee8021xStatus in the XML instead of using the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus
        ''' <summary>
        ''' Both fields start as empty strings, a value that none of the constants below use.
        ''' </summary>
        Private myConnectStatus As String = ""
        Private myAuthenticateStatus As String = ""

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
        ''' AuthenticateStatus_Error and ConnectStatus_Error share the text "Error", so the string
        ''' alone does not show which field it came from.
        ''' </summary>
        Public Const AuthenticateStatus_Error As String = "Error"

        ''' <summary>
        ''' Set/Get Connect Status.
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
        ''' Set/Get Authenticate Status.
        ''' </summary>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property

        Public Function Copy() As CIeee8021xStatus
            Dim objInfo As New CIeee8021xStatus()

            With objInfo
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' The argument must not be Nothing, because the With block reads its properties without a
        ''' check. Being an Overloads member, this method runs only when the argument is typed
        ''' CIeee8021xStatus; an argument typed Object goes to Object.Equals, which compares
        ''' references.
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
