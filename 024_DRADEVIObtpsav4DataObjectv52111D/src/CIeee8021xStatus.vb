' Holds two status strings, one for connection state and one for authentication state, as an
' XML-serializable value, with public constants for the values callers expect. Copy and Equals
' both read exactly these two properties, so a property added later has to be added to both
' methods to be copied and compared.
Imports System.Xml.Serialization

<XmlType("Ieee8021xStatus")> _
Public Class CIeee8021xStatus

	''' <summary>
	''' Both fields start as empty strings so that Equals can call String.Equals on them without a
	''' Nothing check; setting either property to Nothing makes Equals throw.
	''' </summary>
	Private myConnectStatus As String = ""
	Public Property ConnectStatus() As String
		Get
			Return myConnectStatus
		End Get
           Set(ByVal Value As String)
               myConnectStatus = Value
           End Set
	End Property

       Private myAuthenticateStatus As String = ""
       Public Property AuthenticateStatus() As String
           Get
               Return myAuthenticateStatus
           End Get
           Set(ByVal Value As String)
               myAuthenticateStatus = Value
           End Set
       End Property

	''' <summary>
	''' These are plain strings for callers to compare against. The properties accept any text, so
	''' values outside this set are stored and copied unchanged.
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

       Public Function Copy() As CIeee8021xStatus
           Dim wObj As New CIeee8021xStatus
           With wObj
               .ConnectStatus = ConnectStatus
               .AuthenticateStatus = AuthenticateStatus
           End With
           Return wObj
       End Function

       ''' <summary>
       ''' Compares both fields ordinally and case-sensitively and stops at the first mismatch.
       ''' objInfo must not be Nothing, because the With block reads its members directly.
       ''' </summary>
       Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
           With objInfo
               If Not ConnectStatus.Equals(.ConnectStatus) Then
                   Return False
               End If
               If Not AuthenticateStatus.Equals(.AuthenticateStatus) Then
                   Return False
               End If
           End With

           Return True
       End Function

   End Class
