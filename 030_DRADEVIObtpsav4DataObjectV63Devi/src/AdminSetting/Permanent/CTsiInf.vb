' Holds an enable flag, a not-exist-specified-box setting and one Parameter.CTsiSetting, and the
' constructor makes every member non-Nothing so Copy and Equals can call into each one.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
	Public Class CTsiInf

		Private myEnable As String
		Private myNotExistSpecifiedBox As String
		Private myTsiSetting As Parameter.CTsiSetting

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property NotExistSpecifiedBox() As String
			Get
				Return myNotExistSpecifiedBox
			End Get
			Set(ByVal Value As String)
				myNotExistSpecifiedBox = Value
			End Set
		End Property

		Public Property SetTsiInf() As Parameter.CTsiSetting
			Get
				Return myTsiSetting
			End Get
			Set(ByVal Value As Parameter.CTsiSetting)
				myTsiSetting = Value
			End Set
		End Property

		Public Sub New()
			Me.myEnable = "False"
			' Defaults to the text Print rather than an empty string.
			Me.myNotExistSpecifiedBox = "Print"
			Me.myTsiSetting = New Parameter.CTsiSetting
		End Sub

		Public Function Copy() As CTsiInf
			Dim obj As New CTsiInf
			With obj
				.Enable = Me.Enable
				.NotExistSpecifiedBox = Me.NotExistSpecifiedBox
				' Taken through CTsiSetting's own Copy, so the copy does not share that object.
				.SetTsiInf = Me.SetTsiInf.Copy
			End With
			Return obj
		End Function

		''' <summary>
		''' Returns False at the first differing member; objInfo must not be Nothing, and strings
		''' compare case-sensitively.
		''' </summary>
		Public Function Equals(ByVal objInfo As CTsiInf) As Boolean

			With objInfo
				If Not Me.Enable.Equals(.Enable) Then Return False
				If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
				If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
			End With

			Return True
		End Function
	End Class
End Namespace
