' Carries a device's IEEE 802.1X connection state and authentication state as two plain strings,
' with named constants for the known values of each. The constructor sets both fields to empty
' strings. Copy moves them onto a new object, and Equals compares them ordinally, one field after
' the other.
Imports System.Xml.Serialization

Namespace AdminInfo
	<XmlType("Ieee8021xStatus")> _
	Public Class CIeee8021xStatus
		''' <summary>接続状態：接続済み</summary>
		Public Const ConnectStatus_Connected As String = "Connected"
		''' <summary>接続状態：Adhoc-無線LAN</summary>
		Public Const ConnectStatus_Adhoc As String = "Adhoc"
		''' <summary>接続状態：Adhoc-無線LAN(802.11a)</summary>
		Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
		''' <summary>接続状態：未接続</summary>
		Public Const ConnectStatus_NotConnected As String = "NotConnected"
		''' <summary>接続状態：切断済み</summary>
		Public Const ConnectStatus_DisConnected As String = "DisConnected"
		''' <summary>接続状態：エラー</summary>
		Public Const ConnectStatus_Error As String = "Error"

		''' <summary>認証状態：認証済み</summary>
		Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
		''' <summary>認証状態：認証中</summary>
		Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
		''' <summary>認証状態：待機中</summary>
		Public Const AuthenticateStatus_Waiting As String = "Waiting"
		''' <summary>認証状態：無効</summary>
		Public Const AuthenticateStatus_Disabled As String = "Disabled"
		''' <summary>認証状態：エラー</summary>
		Public Const AuthenticateStatus_Error As String = "Error"

		''' <summary>
		''' Set to an empty string in New rather than left as Nothing, so Equals can call
		''' String.Equals on it with no null check.
		''' </summary>
		Private myConnectStatus As String		' 接続状態
		Private myAuthenticateStatus As String	' 認証状態

		Public Property ConnectStatus() As String
			Get
				Return Me.myConnectStatus
			End Get
			Set(ByVal Value As String)
				Me.myConnectStatus = Value
			End Set
		End Property

		''' <summary>
		''' Its Error constant holds the same text "Error" as ConnectStatus_Error, so a bare "Error"
		''' only makes sense together with the property it was read from.
		''' </summary>
		Public Property AuthenticateStatus() As String
			Get
				Return myAuthenticateStatus
			End Get
			Set(ByVal Value As String)
				myAuthenticateStatus = Value
			End Set
		End Property

		Public Sub New()
			myConnectStatus = ""
			myAuthenticateStatus = ""
		End Sub

		Public Function Copy() As CIeee8021xStatus

			Dim objCopy As New CIeee8021xStatus()

			With objCopy
				.ConnectStatus = Me.ConnectStatus
				.AuthenticateStatus = Me.AuthenticateStatus
			End With

			Return objCopy

		End Function

		''' <summary>
		''' Returns False at the first field that differs, and the comparison is case-sensitive.
		''' objInfo must not be Nothing, and a property set to Nothing on this instance makes the
		''' call fail when that field is reached.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean

			With objInfo
				If Me.ConnectStatus.Equals(.ConnectStatus) Then
				Else
					Return False
				End If
				If Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function

	End Class

End Namespace
