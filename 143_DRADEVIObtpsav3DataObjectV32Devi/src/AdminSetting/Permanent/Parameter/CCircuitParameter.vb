' Collects the telephone-line parameters: dial type, receive type, ring count, redial count and
' interval, automatic line switching, an outside-line object, an answering-device flag and a
' line-monitor sound object. Dial and receive types start at the Pb and Auto constants, the two
' flags start as "False", and the counts start empty. Copy copies the strings and takes Copy
' results from the two nested objects, and Equals checks all nine members in declaration order.
' IsAutoCircuitChange and IsAnsweringDevice are Boolean views over the flag strings and are
' excluded from XML.
Namespace AdminSetting.Permanent.Parameter
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CCircuitParameter

#Region "Const"

		''' <summary>
		''' These are the dial-type values the class names, but the DialType setter stores any
		''' string without checking it against them.
		''' </summary>
		Public Const DialType_Pb As String = "Pb"
		Public Const DialType_Pps10 As String = "Pps10"
		Public Const DialType_Pps20 As String = "Pps20"

		''' <summary>
		''' These are the receive-type values the class names; the ReceiveType setter does not
		''' restrict the property to them.
		''' </summary>
		Public Const ReceiveType_Auto As String = "Auto"
		Public Const ReceiveType_Manual As String = "Manual"

#End Region

#Region "Member"

		''' <summary>ダイアル・タイプ</summary>
		Private myDialType As String = DialType_Pb
		''' <summary>受信タイプ</summary>
		Private myReceiveType As String = ReceiveType_Auto
		''' <summary>呼出し回数</summary>
		Private myNumberOfReceive As String = ""
		''' <summary>再ダイアル回数</summary>
		Private myNumberOfReDial As String = ""
		''' <summary>再ダイアル間隔（分）</summary>
		Private myIntervalOfReDial As String = ""
        ''' <summary>自動回線切替</summary>
        Private myAutoCircuitChange As String = CStr(False)
		''' <summary>外線設定</summary>
		Private myOuterTelephone As New COuterTelephone
		''' <summary>留守番電話装置</summary>
		Private myAnsweringDevice As String = CStr(False)
		''' <summary>回線状況モニター音</summary>
		Private myCircuitMonitorSound As New CCircuitMonitorSound

#End Region

#Region "Property"

		''' <summary>ダイアル・タイプ</summary>
		Public Property DialType() As String
			Get
				Return Me.myDialType
			End Get
			Set(ByVal Value As String)
				Me.myDialType = Value
			End Set
		End Property
		''' <summary>受信タイプ</summary>
		Public Property ReceiveType() As String
			Get
				Return Me.myReceiveType
			End Get
			Set(ByVal Value As String)
				Me.myReceiveType = Value
			End Set
		End Property
		''' <summary>呼出し回数</summary>
		Public Property NumberOfReceive() As String
			Get
				' Counts and the interval are kept as text, so "3" and "03" compare unequal in
				' Equals.
				Return Me.myNumberOfReceive
			End Get
			Set(ByVal Value As String)
				Me.myNumberOfReceive = Value
			End Set
		End Property
		''' <summary>再ダイアル回数</summary>
		Public Property NumberOfReDial() As String
			Get
				Return Me.myNumberOfReDial
			End Get
			Set(ByVal Value As String)
				Me.myNumberOfReDial = Value
			End Set
		End Property
		''' <summary>再ダイアル間隔（分）</summary>
		Public Property IntervalOfReDial() As String
			Get
				Return Me.myIntervalOfReDial
			End Get
			Set(ByVal Value As String)
				Me.myIntervalOfReDial = Value
			End Set
		End Property
		''' <summary>自動回線切替</summary>
        Public Property AutoCircuitChange() As String
            Get
                Return Me.myAutoCircuitChange
            End Get
            Set(ByVal Value As String)
                Me.myAutoCircuitChange = Value
            End Set
        End Property
		''' <summary>外線設定</summary>
		Public Property OuterTelephone() As COuterTelephone
			Get
				Return Me.myOuterTelephone
			End Get
			Set(ByVal Value As COuterTelephone)
				Me.myOuterTelephone = Value
			End Set
		End Property
		''' <summary>留守番電話装置</summary>
        Public Property AnsweringDevice() As String
            Get
                Return Me.myAnsweringDevice
            End Get
            Set(ByVal Value As String)
                Me.myAnsweringDevice = Value
            End Set
        End Property
		''' <summary>回線状況モニター音</summary>
		Public Property CircuitMonitorSound() As CCircuitMonitorSound
			Get
				Return Me.myCircuitMonitorSound
			End Get
			Set(ByVal Value As CCircuitMonitorSound)
				Me.myCircuitMonitorSound = Value
			End Set
		End Property
#End Region

#Region "Method"

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>自身のコピー</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCircuitParameter
			Dim Info As New CCircuitParameter
			With Info
				.DialType = Me.DialType
				.ReceiveType = Me.ReceiveType
				.NumberOfReceive = Me.NumberOfReceive
				.NumberOfReDial = Me.NumberOfReDial
				.IntervalOfReDial = Me.IntervalOfReDial
				.AutoCircuitChange = Me.AutoCircuitChange
				' The outside-line and monitor-sound members get their own Copy results instead of
				' this instance's references.
				.OuterTelephone = Me.OuterTelephone.Copy
				.AnsweringDevice = Me.AnsweringDevice
				.CircuitMonitorSound = Me.CircuitMonitorSound.Copy
			End With
			Return Info

		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCircuitParameter) As Boolean

			' Checks run in declaration order and return False at the first difference; objInfo
			' and every member on this instance must be non-Nothing because Equals is called on
			' each.
			With objInfo
				If DialType.Equals(.DialType) = False Then Return False
				If ReceiveType.Equals(.ReceiveType) = False Then Return False
				If NumberOfReceive.Equals(.NumberOfReceive) = False Then Return False
				If NumberOfReDial.Equals(.NumberOfReDial) = False Then Return False
				If IntervalOfReDial.Equals(.IntervalOfReDial) = False Then Return False
				If AutoCircuitChange.Equals(.AutoCircuitChange) = False Then Return False
				' Nested members are compared through their own Equals; for CCircuitMonitorSound
				' that means its Enable and Volume strings.
				If OuterTelephone.Equals(.OuterTelephone) = False Then Return False
				If AnsweringDevice.Equals(.AnsweringDevice) = False Then Return False
				If CircuitMonitorSound.Equals(.CircuitMonitorSound) = False Then Return False

			End With
			Return True

		End Function

		''' <summary>自動回線切替(参照のみ)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoCircuitChange() As Boolean
            Get
                ' CBool needs "True"/"False" text, so the default "False" reads as False, while an
                ' empty string assigned through AutoCircuitChange makes CBool throw
                ' InvalidCastException.
                Return CBool(Me.myAutoCircuitChange)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", the same form the string default uses.
                Me.myAutoCircuitChange = CStr(Value)
            End Set
        End Property

        ''' <summary>留守番電話装置(参照のみ)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAnsweringDevice() As Boolean
            Get
                ' Uses the same conversion as IsAutoCircuitChange, applied to the answering-device
                ' string.
                Return CBool(Me.myAnsweringDevice)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAnsweringDevice = CStr(Value)
            End Set
        End Property

#End Region

	End Class
End Namespace
