' Holds network filtering settings, serialized under the XML type name "Filtering": IPv4 and IPv6
' admission and rejection entries, two switches stored as "On"/"Off" text, and packet filtering
' details. The constructor builds each nested object and turns both switches off. Copy and Equals
' cover the seven serialized members and delegate nested ones to their own Copy and Equals. The
' two packet-filter check fields sit outside that set and are reached only through XmlIgnore
' properties that call Copy on both read and write.
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Network.Parameter
#Region "CIPFiltering"


	''' <summary>情報クラス/無し</summary>
	''' <remarks></remarks>
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Filtering")> _
	Public Class CIPFiltering 
#Region " Declaration "
		''' <summary>"On"</summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>"Off"</summary>
		Public Const COMMON_OFF As String = "Off"

#End Region

#Region " Variable(Member) "
		''' <summary>Admission設定</summary>
		Private myAdmission As CAdmission
		''' <summary>Rejection設定</summary>
		Private myRejection As CRejection
		Private myIPv6Admission As CIPv6Admission
		Private myIPv6Rejection As CIPv6Rejection
		Private myIPAddressFilteringEnable As String
		Private myPacketFilteringEnable As String
		''' <summary>パケットフィルタリング設定</summary>
		Private myPacketFiltering As CPacketFiltering

		''' <summary>１つのルールのパケットに書き込める最大長</summary>
		''' <remarks>パケットフィルター情報取得時の最大フィルタ数の参照値</remarks>
		Private myPacketFilteringTotalNGData As CPacketFilterDataCheck
		''' <summary>
		''' Neither check field is set by the constructor, Copy or Equals, so both stay Nothing
		''' until their setters run, and a copied object starts without them.
		''' </summary>
		Private myPacketFilteringTotalOKData As CPacketFilterDataCheck

#End Region
#Region " Property "
		''' <summary>Admission設定</summary>
		Public Property Admission() As CAdmission
			Get
				Return myAdmission
			End Get
			Set(ByVal Value As CAdmission)
				myAdmission = Value
			End Set
		End Property
		''' <summary>Rejection設定</summary>
		Public Property Rejection() As CRejection
			Get
				Return myRejection
			End Get
			Set(ByVal Value As CRejection)
				myRejection = Value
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
		''' <summary>パケットフィルタリング設定</summary>
		Public Property PacketFiltering() As CPacketFiltering
			Get
				Return myPacketFiltering
			End Get
			Set(ByVal Value As CPacketFiltering)
				myPacketFiltering = Value
			End Set
		End Property

#End Region
#Region " Constructor "
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

			myAdmission = New CAdmission
			myRejection = New CRejection
			myIPv6Admission = New CIPv6Admission
			myIPv6Rejection = New CIPv6Rejection
			' Both switches start as "Off", so the Is properties read False on a new object.
			myIPAddressFilteringEnable = COMMON_OFF
			myPacketFilteringEnable = COMMON_OFF
			myPacketFiltering = New CPacketFiltering

		End Sub

#End Region
#Region " ToString "
		''' <summary>
		''' このインスタンスの複製を作成する
		''' </summary>
		''' <returns>複製したインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CIPFiltering
			' Builds a default object and replaces each serialized member; the two check fields
			' are not carried over.
			Dim cInfo As New CIPFiltering

			cInfo.Admission() = Me.Admission.Copy()
			cInfo.Rejection = Me.Rejection.Copy()
			cInfo.IPv6Admission = Me.IPv6Admission.Copy
			cInfo.IPv6Rejection = Me.IPv6Rejection.Copy()
			cInfo.IPAddressFilteringEnable = Me.IPAddressFilteringEnable
			cInfo.PacketFilteringEnable = Me.PacketFilteringEnable
			cInfo.PacketFiltering = Me.PacketFiltering.Copy
			Return cInfo
		End Function
		''' <summary>
		''' Returns False at the first differing member. The two switch strings are compared
		''' case-sensitively, so "on" and "On" differ.
		''' </summary>
		Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
			With objInfo
				If Me.Admission.Equals(.Admission) = False Then Return False
				If Me.Rejection.Equals(.Rejection) = False Then Return False
				If Me.IPv6Admission.Equals(.IPv6Admission) = False Then Return False
				If Me.IPv6Rejection.Equals(.IPv6Rejection) = False Then Return False
				If Me.IPAddressFilteringEnable.Equals(.IPAddressFilteringEnable) = False Then Return False
				If Me.PacketFilteringEnable.Equals(.PacketFilteringEnable) = False Then Return False
				If Me.PacketFiltering.Equals(.PacketFiltering) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region "プロパティ追加"
		''' <summary>
		''' Kept out of XML so that only the string switch is serialized.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()>
		Public Property IsIPAddressFilteringEnable() As Boolean
			Get
				' Reading normalizes Nothing or empty to "Off" and stores it, so a getter call can
				' change the object. A field holding "" becomes "Off", after which Equals against
				' another object still holding "" returns False.
				If myIPAddressFilteringEnable Is Nothing OrElse myIPAddressFilteringEnable = String.Empty Then
					myIPAddressFilteringEnable = COMMON_OFF
				End If
				If myIPAddressFilteringEnable.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myIPAddressFilteringEnable = COMMON_ON
				Else
					myIPAddressFilteringEnable = COMMON_OFF
				End If
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnore()>
		Public Property IsPacketFilteringEnable() As Boolean
			Get
				' The same normalize-on-read rule applies as for the IP address switch.
				If myPacketFilteringEnable Is Nothing OrElse myPacketFilteringEnable = String.Empty Then
					myPacketFilteringEnable = COMMON_OFF
				End If
				If myPacketFilteringEnable.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myPacketFilteringEnable = COMMON_ON
				Else
					myPacketFilteringEnable = COMMON_OFF
				End If
			End Set
		End Property
		''' <summary>
		''' The getter returns the result of Copy on the field, and the setter stores Value.Copy
		''' rather than Value. Reading before any set, or setting Nothing, calls Copy on Nothing and
		''' throws NullReferenceException.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property GetPacketFilteringTotalNGData() As CPacketFilterDataCheck
			Get
				Return myPacketFilteringTotalNGData.Copy()
			End Get
			Set(ByVal Value As CPacketFilterDataCheck)
				myPacketFilteringTotalNGData = Value.Copy
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property GetPacketFilteringTotalOKData() As CPacketFilterDataCheck
			Get
				' The same copy-in, copy-out rule applies as for the NG data.
				Return myPacketFilteringTotalOKData.Copy()
			End Get
			Set(ByVal Value As CPacketFilterDataCheck)
				myPacketFilteringTotalOKData = Value.Copy
			End Set
		End Property

#End Region
	End Class
End Namespace
#End Region
