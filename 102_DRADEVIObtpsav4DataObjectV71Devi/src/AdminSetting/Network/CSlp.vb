' Holds the SLP settings (enable flag, port, MTU, TTL, and broadcast and multicast addresses) as
' six strings serialized under the type name Slp, with value-by-value Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	''' <summary>
	''' SLP設定のデータオブジェクトを表します
	''' </summary>
	<XmlType(TypeName:="Slp")> _
	Public Class CSlp
		Private myEnable As String
		Private myPortNo As String
		Private myMtu As String
		Private myTtl As String
		Private myBroadcast As String
		Private myMulticast As String

		''' <summary>
		''' SLP設定【有効】を取得設定します。
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property

		''' <summary>
		''' SLPで利用するポート番号を取得設定します。
		''' </summary>
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal value As String)
				myPortNo = value
			End Set
		End Property

		''' <summary>
		''' SLPを使用するための最小ユニット単位を取得設定します。
		''' </summary>
		Public Property Mtu() As String
			Get
				Return myMtu
			End Get
			Set(ByVal value As String)
				myMtu = value
			End Set
		End Property

		''' <summary>
		''' SLPの発信TTLをネットワークに参加しているルータを迂回する数を取得設定します。
		''' </summary>
		Public Property Ttl() As String
			Get
				Return myTtl
			End Get
			Set(ByVal value As String)
				myTtl = value
			End Set
		End Property

		''' <summary>
		''' ブロードキャストアドレスを取得設定します。
		''' </summary>
		Public Property Broadcast() As String
			Get
				Return myBroadcast
			End Get
			Set(ByVal value As String)
				myBroadcast = value
			End Set
		End Property

		''' <summary>
		''' マルチキャストアドレスを取得設定します。
		''' </summary>
		Public Property Multicast() As String
			Get
				Return myMulticast
			End Get
			Set(ByVal value As String)
				myMulticast = value
			End Set
		End Property


		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
            ' Enable starts as "False" and every other field starts empty, so no field is Nothing
            ' on a new instance.
            myEnable = "False"
			myPortNo = ""
			myMtu = ""
			myTtl = ""
			myBroadcast = ""
			myMulticast = ""
		End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>コピーしたオブジェクトを返却します</returns>
		Public Function Copy() As CSlp
			' Strings are assigned directly; since every field is an immutable string, the copy
			' and the original share no state that either can change.
			Dim objCopy As New CSlp

			objCopy.Enable = Enable
			objCopy.PortNo = PortNo
			objCopy.Mtu = Mtu
			objCopy.Ttl = Ttl
			objCopy.Broadcast = Broadcast
			objCopy.Multicast = Multicast

			Return objCopy
		End Function

		''' <summary>
		''' 同一説明メソッド
		''' </summary>
		''' <param name="objInfo">比較対象のデータオブジェクト</param>
		''' <returns>True-同一データオブジェクト</returns>
		Public Function Equals(ByVal objInfo As CSlp) As Boolean

			' objInfo must not be Nothing; fields are compared in declaration order with
			' case-sensitive String.Equals, and the first mismatch returns False. A field set to
			' Nothing on this instance makes its comparison throw.
			With objInfo
				If Enable.Equals(.Enable) = False Then Return False
				If PortNo.Equals(.PortNo) = False Then Return False
				If Mtu.Equals(.Mtu) = False Then Return False
				If Ttl.Equals(.Ttl) = False Then Return False
				If Broadcast.Equals(.Broadcast) = False Then Return False
				If Multicast.Equals(.Multicast) = False Then Return False
			End With

			Return True
		End Function

	End Class
End Namespace
