' Holds eight permanent fax feature switches, each stored as the string "On" or "Off" and each
' starting as "Off". Every switch has a plain string property, which XML serialization writes. It
' also has a Boolean Is property marked XmlIgnore, which reads the string case-insensitively and
' writes back only the canonical values. Copy assigns all eight strings to a new instance, and
' Equals compares them in order, stopping at the first difference. Because Equals compares raw
' strings while the Is properties ignore case, two instances can read the same through the Boolean
' view yet be reported unequal.
Namespace AdminSetting.Permanent
	''' <summary>
	''' Permanent
	''' </summary>
	Public Class CFaxDisplaySetting
		''' <summary>他局宛FAX受信</summary>		
		Private myClosedAreaRX As String = COM_OFF
		''' <summary>強制メモリ受信機能</summary>		
		Private myForcedMemoryReceived As String = COM_OFF
		''' <summary>一斉配信機能</summary>		
		Private myRejectCalls As String = COM_OFF
		''' <summary>リレー同報</summary>		
		Private myRelay As String = COM_OFF
		''' <summary>再送機能</summary>		
		Private myReTransmission As String = COM_OFF
		''' <summary>代行受信機能</summary>		
		Private myDialIn As String = COM_OFF
		''' <summary>DTMF 双信機能</summary>		
		Private myRemoteRX As String = COM_OFF
		''' <summary>着信表示の設定</summary>		
		Private myNumberDisplay As String = COM_OFF
		''' <summary>
		''' These constants are private, so the two canonical values are visible only inside this
		''' class. Every Is setter writes one of them, and every field initializer uses COM_OFF.
		''' </summary>
		Private Const COM_ON As String = "On"
		Private Const COM_OFF As String = "Off"

		''' <summary>他局宛FAX受信</summary>
		Public Property ClosedAreaRX() As String
			Get
				Return myClosedAreaRX
			End Get
			Set(ByVal value As String)
				' The string setters store any value unchanged, including empty text or Nothing.
				' Only the Is getters normalise it. Equals calls Equals on these strings, so they
				' must not be Nothing when compared.
				myClosedAreaRX = value
			End Set
		End Property
		''' <summary>強制メモリ受信機能</summary>
		Public Property ForcedMemoryReceived() As String
			Get
				Return myForcedMemoryReceived
			End Get
			Set(ByVal value As String)
				myForcedMemoryReceived = value
			End Set
		End Property
		''' <summary>一斉配信機能</summary>
		Public Property RejectCalls() As String
			Get
				Return myRejectCalls
			End Get
			Set(ByVal value As String)
				myRejectCalls = value
			End Set
		End Property
		''' <summary>リレー同報</summary>
		Public Property Relay() As String
			Get
				Return myRelay
			End Get
			Set(ByVal value As String)
				myRelay = value
			End Set
		End Property
		''' <summary>再送機能</summary>
		Public Property ReTransmission() As String
			Get
				Return myReTransmission
			End Get
			Set(ByVal value As String)
				myReTransmission = value
			End Set
		End Property
		''' <summary>代行受信機能</summary>
		Public Property DialIn() As String
			Get
				Return myDialIn
			End Get
			Set(ByVal value As String)
				myDialIn = value
			End Set
		End Property
		''' <summary>DTMF 双信機能</summary>
		Public Property RemoteRX() As String
			Get
				Return myRemoteRX
			End Get
			Set(ByVal value As String)
				myRemoteRX = value
			End Set
		End Property
		''' <summary>着信表示の設定</summary>
		Public Property NumberDisplay() As String
			Get
				Return myNumberDisplay
			End Get
			Set(ByVal value As String)
				myNumberDisplay = value
			End Set
		End Property
		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CFaxDisplaySetting
			' The fresh instance starts with all switches "Off", and each is then overwritten with
			' Me's string. Strings are immutable, so sharing them is enough.
			Dim wCP As New CFaxDisplaySetting
			With wCP
				.ClosedAreaRX = Me.ClosedAreaRX
				.ForcedMemoryReceived = Me.ForcedMemoryReceived
				.RejectCalls = Me.RejectCalls
				.Relay = Me.Relay
				.ReTransmission = Me.ReTransmission
				.DialIn = Me.DialIn
				.RemoteRX = Me.RemoteRX
				.NumberDisplay = Me.NumberDisplay
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CFaxDisplaySetting) As Boolean
			' objInfo must be non-Nothing. Strings are compared ordinally and case-sensitively, so
			' "on" against "On" returns False even though IsRelay gives True for both.
			With objInfo
				If Not Me.ClosedAreaRX.Equals(.ClosedAreaRX) = True Then
					Return False
				End If
				If Not Me.ForcedMemoryReceived.Equals(.ForcedMemoryReceived) = True Then
					Return False
				End If
				If Not Me.RejectCalls.Equals(.RejectCalls) = True Then
					Return False
				End If
				If Not Me.Relay.Equals(.Relay) = True Then
					Return False
				End If
				If Not Me.ReTransmission.Equals(.ReTransmission) = True Then
					Return False
				End If
				If Not Me.DialIn.Equals(.DialIn) = True Then
					Return False
				End If
				If Not Me.RemoteRX.Equals(.RemoteRX) = True Then
					Return False
				End If
				If Not Me.NumberDisplay.Equals(.NumberDisplay) = True Then
					Return False
				End If
			End With

			' Reached only when all eight strings matched exactly.
			Return True
		End Function
		''' <summary>他局宛FAX受信</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsClosedAreaRX() As Boolean
			Get
                ' Nothing or empty text is replaced by "Off" on read. Calling the getter therefore
                ' changes the stored string and what Copy, Equals and serialization see
                ' afterwards. The same pattern repeats in each Is getter below.
                If myClosedAreaRX Is Nothing OrElse myClosedAreaRX.Length = 0 Then
					Me.myClosedAreaRX = COM_OFF
				End If
				' Both sides are upper-cased with the current culture before an ordinal
				' comparison. "on", "On" and "ON" all give True, while "Off" or any other text
				' gives False.
				If Me.myClosedAreaRX.ToUpper.Equals(COM_ON.ToUpper) = True Then
					Return True
				End If

				Return False
			End Get
			Set(ByVal value As Boolean)
				' Writes only COM_ON or COM_OFF, so a value set here always compares equal to one
				' set the same way on another instance.
				If value = True Then
					Me.myClosedAreaRX = COM_ON
				Else
					Me.myClosedAreaRX = COM_OFF
				End If
			End Set
		End Property
		''' <summary>強制メモリ受信機能</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsForcedMemoryReceived() As Boolean
			Get
                ' Same normalisation as IsClosedAreaRX: empty or Nothing becomes "Off" in place
                ' before the comparison.
                If myForcedMemoryReceived Is Nothing OrElse myForcedMemoryReceived.Length = 0 Then
					Me.myForcedMemoryReceived = COM_OFF
				End If
				If Me.myForcedMemoryReceived.ToUpper.Equals(COM_ON.ToUpper) = True Then
					Return True
				End If

				Return False
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					Me.myForcedMemoryReceived = COM_ON
				Else
					Me.myForcedMemoryReceived = COM_OFF
				End If
			End Set
		End Property
		''' <summary>一斉配信機能</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsRejectCalls() As Boolean
			Get
                If myRejectCalls Is Nothing OrElse myRejectCalls.Length = 0 Then
					Me.myRejectCalls = COM_OFF
				End If
				If Me.myRejectCalls.ToUpper.Equals(COM_ON.ToUpper) = True Then
					Return True
				End If

				Return False
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					Me.myRejectCalls = COM_ON
				Else
					Me.myRejectCalls = COM_OFF
				End If
			End Set
		End Property
		''' <summary>再送機能</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsReTransmission() As Boolean
			Get
                If myReTransmission Is Nothing OrElse myReTransmission.Length = 0 Then
					Me.myReTransmission = COM_OFF
				End If
				If Me.myReTransmission.ToUpper.Equals(COM_ON.ToUpper) = True Then
					Return True
				End If

				Return False
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					Me.myReTransmission = COM_ON
				Else
					Me.myReTransmission = COM_OFF
				End If
			End Set
		End Property
		''' <summary>リレー同報</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsRelay() As Boolean
			Get
                If myRelay Is Nothing OrElse myRelay.Length = 0 Then
					Me.myRelay = COM_OFF
				End If

				If Me.myRelay.ToUpper.Equals(COM_ON.ToUpper) = True Then
					Return True
				End If

				Return False
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					Me.myRelay = COM_ON
				Else
					Me.myRelay = COM_OFF
				End If
			End Set
		End Property
		''' <summary>代行受信機能</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsDialIn() As Boolean
			Get
                If myDialIn Is Nothing OrElse myDialIn.Length = 0 Then
					Me.myDialIn = COM_OFF
				End If

				If Me.myDialIn.ToUpper.Equals(COM_ON.ToUpper) = True Then
					Return True
				End If

				Return False
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					Me.myDialIn = COM_ON
				Else
					Me.myDialIn = COM_OFF
				End If
			End Set
		End Property
		''' <summary>DTMF 双信機能</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsRemoteRX() As Boolean
			Get
                If myRemoteRX Is Nothing OrElse myRemoteRX.Length = 0 Then
					Me.myRemoteRX = COM_OFF
				End If

				If Me.myRemoteRX.ToUpper.Equals(COM_ON.ToUpper) = True Then
					Return True
				End If

				Return False
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					Me.myRemoteRX = COM_ON
				Else
					Me.myRemoteRX = COM_OFF
				End If
			End Set
		End Property
		''' <summary>着信表示の設定</summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsNumberDisplay() As Boolean
			Get
                If myNumberDisplay Is Nothing OrElse myNumberDisplay.Length = 0 Then
					Me.myNumberDisplay = COM_OFF
				End If

				' Like the other Is getters, the result depends only on this one field. No switch
				' reads or changes another.
				If Me.myNumberDisplay.ToUpper.Equals(COM_ON.ToUpper) = True Then
					Return True
				End If

				Return False
			End Get
			Set(ByVal value As Boolean)
				' Setting False writes "Off" rather than clearing the field, so a switch never
				' returns to the empty string through this property.
				If value = True Then
					Me.myNumberDisplay = COM_ON
				Else
					Me.myNumberDisplay = COM_OFF
				End If
			End Set
		End Property
	End Class
End Namespace
