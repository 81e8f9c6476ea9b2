' Describes a horizontal setting as three strings: Enable, Direction and Value.
' CCommonPositionAdjust holds one as its Horizontal part and calls the Copy and Equals defined
' here.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonHorizontal

#Region "Constructor"
		Public Sub New()

		End Sub
#End Region

		Private myEnable As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Private myDirection As String = ""
		Public Property Direction() As String
			Get
				Return myDirection
			End Get
			Set(ByVal Value As String)
				myDirection = Value
			End Set
		End Property

		Private myValue As String = ""
		''' <summary>
		''' Inside the setter, Value names the parameter rather than this property, so the
		''' assignment stores the incoming string and does not recurse.
		''' </summary>
		Public Property Value() As String
			Get
				Return myValue
			End Get
			Set(ByVal Value As String)
				myValue = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonHorizontal
			Dim objInfo As New CCommonHorizontal
			With objInfo
				.Enable = Me.Enable
				.Direction = Me.Direction
				.Value = Me.Value
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Checks Enable, then Direction, then Value, returning False at the first mismatch.
		''' objInfo and this instance's three strings must be non-Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonHorizontal) As Boolean

			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.Direction.Equals(.Direction) Then
					Return False
				End If
				If Not Me.Value.Equals(.Value) Then
					Return False
				End If

			End With

			Return True
		End Function

#End Region

#End Region

	End Class
End Namespace
