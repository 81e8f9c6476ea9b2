' Records which fax compression methods are enabled (MH, MR, MMR and JBIG), each as a
' "True"/"False" string. MH starts as "True" and the other three as "False". Copy and Equals work
' on the four strings. The four Is properties give Boolean access and are kept out of
' serialization by XmlIgnore, so only the strings are persisted.
Namespace AdminSetting.Permanent.Parameter
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CCompression

#Region "Member"

		''' <summary>MH</summary>
		Private myMh As String = CStr(True)
		''' <summary>MR</summary>
		Private myMr As String = CStr(False)
		''' <summary>MMR</summary>
		Private myMmr As String = CStr(False)
		''' <summary>JBIG</summary>
		Private myJbig As String = CStr(False)

#End Region

#Region "Property"

		''' <summary>MH</summary>
		Public Property Mh() As String
			Get
				Return Me.myMh
			End Get
			Set(ByVal Value As String)
				Me.myMh = Value
			End Set
		End Property
		''' <summary>MR</summary>
		Public Property Mr() As String
			Get
				Return Me.myMr
			End Get
			Set(ByVal Value As String)
				Me.myMr = Value
			End Set
		End Property
		''' <summary>MMR</summary>
		Public Property Mmr() As String
			Get
				Return Me.myMmr
			End Get
			Set(ByVal Value As String)
				Me.myMmr = Value
			End Set
		End Property
		''' <summary>JBIG</summary>
		Public Property Jbig() As String
			Get
				Return Me.myJbig
			End Get
			Set(ByVal Value As String)
				Me.myJbig = Value
			End Set
		End Property

#End Region

#Region "Method"

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>自身のコピー</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCompression
			Dim Info As New CCompression
			With Info
				.Mh = Me.Mh
				.Mr = Me.Mr
				.Mmr = Me.Mmr
				.Jbig = Me.Jbig
			End With
			Return Info

		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCompression) As Boolean

			With objInfo
				' Compares the strings, not their Boolean meaning, so "True" and "true" count as
				' different even though CBool reads both as True.
				If Mh.Equals(.Mh) = False Then Return False
				If Mr.Equals(.Mr) = False Then Return False
				If Mmr.Equals(.Mmr) = False Then Return False
				If Jbig.Equals(.Jbig) = False Then Return False
			End With
			Return True

		End Function

		''' <summary>MH(参照のみ)</summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsMh() As Boolean
			Get
				' Converts with CBool; for the default "True" this returns True, and a string that
				' is not Boolean text, such as an empty one, makes CBool throw
				' InvalidCastException.
				Return CBool(Me.myMh)
			End Get
			Set(ByVal Value As Boolean)
				' CStr(True) gives "True", so setting the value through this property keeps the
				' text in the same form as the defaults.
				Me.myMh = CStr(Value)
			End Set
		End Property
		''' <summary>MR(参照のみ)</summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsMr() As Boolean
			Get
				' IsMr, IsMmr and IsJbig use the same conversion pair, each on its own string.
				Return CBool(Me.myMr)
			End Get
			Set(ByVal Value As Boolean)
				Me.myMr = CStr(Value)
			End Set
		End Property
		''' <summary>MMR(参照のみ)</summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsMmr() As Boolean
			Get
				Return CBool(Me.myMmr)
			End Get
			Set(ByVal Value As Boolean)
				Me.myMmr = CStr(Value)
			End Set
		End Property
		''' <summary>JBIG(参照のみ)</summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsJbig() As Boolean
			Get
				Return CBool(Me.myJbig)
			End Get
			Set(ByVal Value As Boolean)
				Me.myJbig = CStr(Value)
			End Set
		End Property

#End Region

	End Class
End Namespace
