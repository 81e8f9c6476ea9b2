' Keeps the line-monitor sound setting as a string flag, which starts at "False", and a volume
' string, which starts empty. IsEnable exposes the flag as a Boolean and is left out of XML, so
' only the string form is serialized. Copy and Equals cover the two strings.
Namespace AdminSetting.Permanent.Parameter
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CCircuitMonitorSound

#Region "Member"
		''' <summary>設定情報</summary>
		Private myEnable As String = Boolean.FalseString
		''' <summary>音量</summary>
		Private myVolume As String = ""

#End Region

#Region "Property"

		''' <summary>設定情報</summary>
		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				Me.myEnable = Value
			End Set
		End Property


		''' <summary>音量</summary>
		Public Property Volume() As String
			Get
				Return Me.myVolume
			End Get
			Set(ByVal Value As String)
				Me.myVolume = Value
			End Set
		End Property

#End Region

#Region "Method"

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>自身のコピー</returns>
		''' <remarks></remarks>
		Public Function Copy() As CCircuitMonitorSound
			Dim Info As New CCircuitMonitorSound
			With Info
				.Enable = Me.Enable
				.Volume = Me.Volume
			End With
			Return Info

		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCircuitMonitorSound) As Boolean

			With objInfo
				If Enable.Equals(.Enable) = False Then Return False
				If Volume.Equals(.Volume) = False Then Return False
			End With
			Return True

		End Function


		''' <summary>設定情報(参照のみ)</summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool accepts "True" or "False" text; an empty or non-Boolean string such as
				' "On" makes it throw InvalidCastException.
				Dim flag As Boolean = CBool(Me.myEnable)
				Return flag
			End Get
			Set(ByVal Value As Boolean)
				' CStr writes "True" or "False", so values set here read back unchanged through
				' CBool.
				Me.myEnable = CStr(Value)
			End Set
		End Property

#End Region


	End Class
End Namespace
