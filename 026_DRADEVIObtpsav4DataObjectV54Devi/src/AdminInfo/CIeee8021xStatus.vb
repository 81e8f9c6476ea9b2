' Carries a connect status and an authenticate status as two strings, with public constants that
' name the status values the code uses for each. The properties store whatever string they are
' given, and nothing checks it against the constants. Copy returns a new instance with both
' strings. Equals compares the two strings with ordinal, case-sensitive equality. The class is
' serialized under the XML type name Ieee8021xStatus instead of its class name.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Column Ieee8021xStatus
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

#Region "Definition"

        ''' <summary>
        ''' Equals compares exactly, so a stored "connected" would not equal
        ''' ConnectStatus_Connected; values must match these constants character for character.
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
        ''' <summary>
        ''' This constant has the same text as ConnectStatus_Error, so a bare "Error" value on its
        ''' own cannot show which of the two properties it came from.
        ''' </summary>
        Public Const AuthenticateStatus_Error As String = "Error"

#End Region

#Region "Field"

        Private myConnectStatus As String
        Private myAuthenticateStatus As String

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Both fields start as empty strings, so an unset status is "" and not Nothing, and Equals
        ''' always has a value on Me to call String.Equals on.
        ''' </summary>
        Public Sub New()
            myConnectStatus = ""
            myAuthenticateStatus = ""
        End Sub

#End Region

#Region "Properties"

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

#Region "Methods"

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CIeee8021xStatus
            Dim objIeee8021xStatus As New CIeee8021xStatus
            With objIeee8021xStatus
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With

            Return objIeee8021xStatus
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean

            ' The connect status is compared first and the first mismatch returns False; "Error"
            ' and "error" count as different.
            With objInfo

                If Not Me.ConnectStatus.Equals(.ConnectStatus) Then
                    Return False
                End If

                If Not Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
