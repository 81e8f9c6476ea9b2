' Holds the IPsec policy settings: a list of policy entries, five text options and a
' verification-strength child object. The constructor creates the list empty and the child fresh,
' and gives each string a default, so Copy and Equals can dereference every member. Copy clones
' the list entry by entry and the child through its own Copy. Equals checks the list first, then
' the strings, then the child, returning False at the first difference.
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlType(TypeName:="IpsecPolicy")> _
    Public Class CIpsecPolicy
		Private myIpsecPolicyList As CIpsecPolicyList
		Private myDeadPeerDetection As String
		Private myCookie As String
		Private myIpsecSettingPassedIcmp As String
		Private myIpsecSettingPassedIcmpV6 As String
		Private myDefaultAction As String
		Private myVerificationStrength As CVerificationStrengthOffCN

		Public Const COMMON_ON = "On"
		Public Const COMMON_OFF = "Off"
		''' <summary>
		''' The dead peer detection choices run from "15" to "120" in steps of 15, eight texts in
		''' all, and the default is "15".
		''' </summary>
		Public Const DeadPeerDetection_15 = "15"
		Public Const DeadPeerDetection_30 = "30"
		Public Const DeadPeerDetection_45 = "45"
		Public Const DeadPeerDetection_60 = "60"
		Public Const DeadPeerDetection_75 = "75"
		Public Const DeadPeerDetection_90 = "90"
		Public Const DeadPeerDetection_105 = "105"
		Public Const DeadPeerDetection_120 = "120"

		Public Property IpsecPolicyList() As CIpsecPolicyList
			Get
				Return myIpsecPolicyList
			End Get
			Set(ByVal Value As CIpsecPolicyList)
				myIpsecPolicyList = Value
			End Set
		End Property

		Public Property DeadPeerDetection() As String
			Get
				Return myDeadPeerDetection
			End Get
			Set(ByVal Value As String)
				myDeadPeerDetection = Value
			End Set
		End Property

		Public Property Cookie() As String
			Get
				Return myCookie
			End Get
			Set(ByVal Value As String)
				myCookie = Value
			End Set
		End Property

		Public Property IpsecSettingPassedIcmp() As String
			Get
				Return myIpsecSettingPassedIcmp
			End Get
			Set(ByVal Value As String)
				myIpsecSettingPassedIcmp = Value
			End Set
		End Property

		Public Property IpsecSettingPassedIcmpV6() As String
			Get
				Return myIpsecSettingPassedIcmpV6
			End Get
			Set(ByVal Value As String)
				myIpsecSettingPassedIcmpV6 = Value
			End Set
		End Property

		Public Property DefaultAction() As String
			Get
				Return myDefaultAction
			End Get
			Set(ByVal Value As String)
				myDefaultAction = Value
			End Set
		End Property

		Public Property VerificationStrength() As CVerificationStrengthOffCN
			Get
				Return myVerificationStrength
			End Get
			Set(ByVal Value As CVerificationStrengthOffCN)
				myVerificationStrength = Value
			End Set
		End Property

		Public Sub New()
			myIpsecPolicyList = New CIpsecPolicyList()
			myDeadPeerDetection = DeadPeerDetection_15
			myCookie = COMMON_OFF
			myIpsecSettingPassedIcmp = COMMON_OFF
			myIpsecSettingPassedIcmpV6 = COMMON_OFF
			' DefaultAction starts as COMMON_OFF, the same "Off" text used by the switches above.
			myDefaultAction = COMMON_OFF
			myVerificationStrength = New CVerificationStrengthOffCN()
		End Sub

		Public Function Copy() As CIpsecPolicy
			Dim objResult As CIpsecPolicy
			objResult = New CIpsecPolicy()
			With objResult
				' The list's Copy makes a new list of new entries, so editing the clone's policies
				' never reaches this object.
				.IpsecPolicyList = Me.IpsecPolicyList.Copy
				.DeadPeerDetection = Me.DeadPeerDetection
				.Cookie = Me.Cookie
				.IpsecSettingPassedIcmp = Me.IpsecSettingPassedIcmp
				.IpsecSettingPassedIcmpV6 = Me.IpsecSettingPassedIcmpV6
				.DefaultAction = Me.DefaultAction
				.VerificationStrength = Me.VerificationStrength.Copy
			End With

			Return objResult

		End Function

		Public Function Equals(ByVal objInfo As CIpsecPolicy) As Boolean
			With objInfo
				' CIpsecPolicyList.Equals is order-sensitive, so the same policies in another
				' order make the whole policy unequal. objInfo itself must not be Nothing.
				If Me.IpsecPolicyList.Equals(.IpsecPolicyList) = False Then Return False
				If Me.DeadPeerDetection.Equals(.DeadPeerDetection) = False Then Return False
				If Me.Cookie.Equals(.Cookie) = False Then Return False
				If Me.IpsecSettingPassedIcmp.Equals(.IpsecSettingPassedIcmp) = False Then Return False
				If Me.IpsecSettingPassedIcmpV6.Equals(.IpsecSettingPassedIcmpV6) = False Then Return False
				If Me.DefaultAction.Equals(.DefaultAction) = False Then Return False
				If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False

			End With
			Return True
		End Function
	End Class
End Namespace
