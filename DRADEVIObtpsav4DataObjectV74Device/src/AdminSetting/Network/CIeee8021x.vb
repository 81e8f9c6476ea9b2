' Holds IEEE 802.1X settings: an On/Off enable flag, a nested supplicant object and a LAN stop
' text value. Copy and Equals walk those three members, and IsEnable exposes the flag as a
' Boolean.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	<XmlType(TypeName:="Ieee8021x")> _
	Public Class CIeee8021x
		#Region "Constants"
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"
		#End Region

		#Region "Member variant"
		''' <summary>
		''' Starts empty; the IsEnable setter is the only code here that turns it into On or Off.
		''' </summary>
		Private myEnable As String = ""
		Private mySupplicant As New CSupplicant
		Private myLanStop As String = ""
		#End Region

		#Region "Properties"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		Public Property Supplicant() As CSupplicant
			Get
				Return mySupplicant
			End Get
			Set(ByVal value As CSupplicant)
				mySupplicant = value
			End Set
		End Property

		Public Property LanStop() As String
			Get
				Return myLanStop
			End Get
			Set(ByVal value As String)
				myLanStop = value
			End Set
		End Property

		#End Region

		Public Function Copy() As CIeee8021x
			Dim objInfo As New CIeee8021x
			With objInfo
				.Enable = Enable
				' The supplicant is taken from its own Copy, while the two strings are assigned
				' directly.
				.Supplicant = Supplicant.Copy()
				.LanStop = LanStop
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Returns False at the first differing member, comparing text case-sensitively; objInfo
		''' must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
			With objInfo
				If Enable.Equals(.Enable) = False Then
					Return False
				End If
				If Supplicant.Equals(.Supplicant) = False Then
					Return False
				End If
				If LanStop.Equals(.LanStop) = False Then
					Return False
				End If
			End With

			Return True
		End Function

		#Region "Conversion of member between external and internal values"

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' An empty Enable reads as Off and is left as it is.
				If myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False
				' Any text other than the exact "On", such as "Off" or "on", reads as False.
				If myEnable.Equals(COMMON_ON) Then Return True Else Return False
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myEnable = COMMON_ON
				Else
					myEnable = COMMON_OFF
				End If
			End Set
		End Property
		#End Region
	End Class
End Namespace
