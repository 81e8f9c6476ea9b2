' Gathers IP filtering settings under the XML type name Filtering: IPv4 and IPv6 admission and
' rejection lists, two On/Off switches and packet filtering rules. Copy and Equals cover the seven
' serialized members in the same order. Two XmlIgnore'd Boolean properties convert the switches,
' and two more hold packet filter totals that pass through Copy on every read and write.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	<XmlType(TypeName:="Filtering")> _
	Public Class CIPFiltering
		#Region "Constants"
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"
		#End Region

		#Region "Member variant"
		Private myAdmission As New CAdmission
		Private myRejection As New CRejection
		Private myIPv6Admission As New CIPv6Admission
		Private myIPv6Rejection As New CIPv6Rejection
		''' <summary>
		''' Both switches default to Off, so a new object reads False from its Boolean properties
		''' without anything being rewritten.
		''' </summary>
		Private myIPAddressFilteringEnable As String = COMMON_OFF
		Private myPacketFilteringEnable As String = COMMON_OFF
		Private myPacketFiltering As New CPacketFiltering
		''' <summary>
		''' These two totals have no serialized property and are reached only through the
		''' XmlIgnore'd Get... properties; Copy and Equals leave them out.
		''' </summary>
		Private myPacketFilteringTotalNGData As CPacketFilterDataCheck
		Private myPacketFilteringTotalOKData As CPacketFilterDataCheck
		#End Region

		#Region "Properties"
		Public Property Admission() As CAdmission
			Get
				Return myAdmission
			End Get
			Set(ByVal value As CAdmission)
				myAdmission = value
			End Set
		End Property

		Public Property Rejection() As CRejection
			Get
				Return myRejection
			End Get
			Set(ByVal value As CRejection)
				myRejection = value
			End Set
		End Property

		Public Property IPv6Admission() As CIPv6Admission
			Get
				Return myIPv6Admission
			End Get
			Set(ByVal value As CIPv6Admission)
				myIPv6Admission = value
			End Set
		End Property

		Public Property IPv6Rejection() As CIPv6Rejection
			Get
				Return myIPv6Rejection
			End Get
			Set(ByVal value As CIPv6Rejection)
				myIPv6Rejection = value
			End Set
		End Property

		Public Property IPAddressFilteringEnable() As String
			Get
				Return myIPAddressFilteringEnable
			End Get
			Set(ByVal value As String)
				myIPAddressFilteringEnable = value
			End Set
		End Property

		Public Property PacketFilteringEnable() As String
			Get
				Return myPacketFilteringEnable
			End Get
			Set(ByVal value As String)
				myPacketFilteringEnable = value
			End Set
		End Property

		Public Property PacketFiltering() As CPacketFiltering
			Get
				Return myPacketFiltering
			End Get
			Set(ByVal value As CPacketFiltering)
				myPacketFiltering = value
			End Set
		End Property
		#End Region

		Public Function Copy() As CIPFiltering
			Dim objInfo As New CIPFiltering
			With objInfo
				.Admission = Admission.Copy()
				.Rejection = Rejection.Copy()
				.IPv6Admission = IPv6Admission.Copy()
				.IPv6Rejection = IPv6Rejection.Copy()
				.IPAddressFilteringEnable = IPAddressFilteringEnable
				.PacketFilteringEnable = PacketFilteringEnable
				.PacketFiltering = PacketFiltering.Copy()
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Checks the members in declaration order and returns False at the first mismatch; the
		''' switch texts are compared case-sensitively, and objInfo must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
			With objInfo
				If Admission.Equals(.Admission) = False Then
					Return False
				End If
				If Rejection.Equals(.Rejection) = False Then
					Return False
				End If
				If IPv6Admission.Equals(.IPv6Admission) = False Then
					Return False
				End If
				If IPv6Rejection.Equals(.IPv6Rejection) = False Then
					Return False
				End If
				If IPAddressFilteringEnable.Equals(.IPAddressFilteringEnable) = False Then
					Return False
				End If
				If PacketFilteringEnable.Equals(.PacketFilteringEnable) = False Then
					Return False
				End If
				If PacketFiltering.Equals(.PacketFiltering) = False Then
					Return False
				End If
			End With

			Return True
		End Function

		#Region "Conversion of member between external and internal values"

		<XmlIgnore()> _
		Public Property IsIPAddressFilteringEnable() As Boolean
			Get
				' A Nothing or empty value is first rewritten to Off, so the read returns False
				' and IPAddressFilteringEnable afterwards reports "Off".
				If myIPAddressFilteringEnable Is Nothing OrElse myIPAddressFilteringEnable = String.Empty Then myIPAddressFilteringEnable = COMMON_OFF
				' Only the exact text "On" returns True; "ON" reads as False and is kept as
				' written.
				If myIPAddressFilteringEnable.Equals(COMMON_ON) Then Return True Else Return False
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myIPAddressFilteringEnable = COMMON_ON
				Else
					myIPAddressFilteringEnable = COMMON_OFF
				End If
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsPacketFilteringEnable() As Boolean
			Get
				' The packet filtering switch gets the same treatment: "" becomes "Off" and the
				' read returns False.
				If myPacketFilteringEnable Is Nothing OrElse myPacketFilteringEnable = String.Empty Then myPacketFilteringEnable = COMMON_OFF
				If myPacketFilteringEnable.Equals(COMMON_ON) Then Return True Else Return False
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myPacketFilteringEnable = COMMON_ON
				Else
					myPacketFilteringEnable = COMMON_OFF
				End If
			End Set
		End Property

		<XmlIgnore()> _
		Public Property GetPacketFilteringTotalNGData() As CPacketFilterDataCheck
			Get
				' Hands out the result of Copy rather than the stored object. The total must be
				' set before it is read, because the field starts as Nothing and Copy is called on
				' it.
				Return myPacketFilteringTotalNGData.Copy()
			End Get
			Set(ByVal value As CPacketFilterDataCheck)
				' Stores the result of value.Copy() instead of value itself, so value must not be
				' Nothing.
				myPacketFilteringTotalNGData = value.Copy()
			End Set
		End Property

		<XmlIgnore()> _
		Public Property GetPacketFilteringTotalOKData() As CPacketFilterDataCheck
			Get
				Return myPacketFilteringTotalOKData.Copy()
			End Get
			Set(ByVal value As CPacketFilterDataCheck)
				myPacketFilteringTotalOKData = value.Copy()
			End Set
		End Property
		#End Region

	End Class

End Namespace
