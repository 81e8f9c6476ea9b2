Option Strict On

Namespace AdminSetting.Permanent.Parameter

	''' <summary>DocDeleteTime information class</summary>
	Public Class CDocDeleteTime

#Region " Member "
		''' <summary>Time member variable</summary>
		Private myTime As String

		''' <summary>AnyValue member variable</summary>
		Private myAnyValue As String
#End Region

#Region " Constructors & Destructors "
		''' <summary>Constructor</summary>
		Public Sub New()
			'コンストラクタ
			myTime = ""
			' Time and AnyValue both start empty, so two new instances compare equal.
			myAnyValue = ""
		End Sub
#End Region

#Region " Property "
		''' <summary>Gets or sets the Time attribute.</summary>
		Public Property Time() As String
			Get
				Return myTime
			End Get
			Set(ByVal Value As String)
				myTime = Value
			End Set
		End Property

		''' <summary>Gets or sets the AnyValue attribute.</summary>
		Public Property AnyValue() As String
			Get
				Return myAnyValue
			End Get
			Set(ByVal Value As String)
				myAnyValue = Value
			End Set
		End Property
#End Region

#Region " Public Method "
		''' <summary>Copy this CDocDeleteTime instance to a new copy.</summary>
		''' <returns>A CDocDeleteTime instance</returns>
		Public Function Copy() As CDocDeleteTime
			' Both strings are copied into a separate instance.
			Dim objCopy As New CDocDeleteTime
			With objCopy
				.Time = Time
				.AnyValue = AnyValue
			End With
			Return objCopy
		End Function

		''' <summary>Determine whether this instance of CDocDeleteTime is equal to another.</summary>
		''' <param name="objInfo">CDocDeleteTime to compare</param>
		''' <returns>True if equal; False if not</returns>
		Public Function Equals(ByVal objInfo As CDocDeleteTime) As Boolean
			With objInfo
				' Both values are compared as text. A Nothing argument or field throws
				' NullReferenceException.
				If Not Time.Equals(objInfo.Time) Then Return False
				If Not AnyValue.Equals(objInfo.AnyValue) Then Return False
			End With
			Return True
		End Function
#End Region

	End Class

End Namespace
