' Holds IEEE 802.1X settings under the XML type name Ieee8021x: an on/off flag, a nested
' supplicant object and a setting that stops LAN traffic on an authentication error. The string
' properties are stored unchecked. IsEnable, kept out of XML, maps Enable to a Boolean through the
' "On"/"Off" constants. Copy clones the supplicant through its own Copy, and Equals compares the
' three members in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
#Region "CIeee8021x"


	''' <summary>情報クラス/無し</summary>
	''' <remarks></remarks>
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ieee8021x")> _
	Public Class CIeee8021x 
#Region " Declaration "
		''' <summary>ON</summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>OFF</summary>
		Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Variable "
		''' <summary>Enable</summary>
		Private myEnable As String = String.Empty
		''' <summary>サプリカント設定</summary>
		Private mySupplicant As New CSupplicant
		''' <summary>認証エラー時、LANの通信を遮断する設定</summary>
		Private myLanStop As String = String.Empty
#End Region
#Region " Property "
		''' <summary>Enable</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>サプリカント設定</summary>
		Public Property Supplicant() As CSupplicant
			Get
				Return mySupplicant
			End Get
			Set(ByVal Value As CSupplicant)
				' Copy and Equals dereference Supplicant, so Nothing here makes them throw.
				mySupplicant = Value
			End Set
		End Property
		''' <summary>認証エラー時、LANの通信を遮断する設定</summary>
		Public Property LanStop() As String
			Get
				Return myLanStop
			End Get
			Set(ByVal Value As String)
				' LanStop starts empty and has no Boolean wrapper, so callers read and write its
				' text directly.
				myLanStop = Value
			End Set
		End Property

#End Region
#Region " Constructor "
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub
#End Region
#Region " ToString "
		''' <summary>
		''' このインスタンスの複製を作成する
		''' </summary>
		''' <returns>複製したインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CIeee8021x
			Dim cInfo As New CIeee8021x

			cInfo.Enable = Me.Enable
			' The supplicant is cloned, so the copy can be edited without touching the original.
			cInfo.Supplicant = Me.Supplicant.Copy()
			cInfo.LanStop = Me.LanStop
			Return cInfo
		End Function
		''' <summary>
		''' The comparison is ordinal and stops at the first mismatch. objInfo must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.Supplicant.Equals(.Supplicant) = False Then Return False
				If Me.LanStop.Equals(.LanStop) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region "プロパティ追加"

		''' <summary>Enable</summary>
		<System.Xml.Serialization.XmlIgnore()>
		Public Property IsEnable() As Boolean
			Get
				' An empty Enable reads as Off and is left as it is.
				If myEnable Is Nothing OrElse myEnable.Length = 0 Then
					Return False
				End If
				' Only the exact text "On" is True; "ON" or "True" read as False. Unlike the same
				' getter in CCertificateVerification, this one never writes to the field.
				If myEnable.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(value As Boolean)
				' The setter always stores one of the two constants, so once IsEnable has been
				' set, Enable is no longer empty.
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
#End Region
