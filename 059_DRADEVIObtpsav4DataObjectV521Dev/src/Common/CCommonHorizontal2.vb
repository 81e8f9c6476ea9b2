' Holds a Direction and Value pair as strings, the same shape as CCommonHorizontal but without its
' Enable field, with matching Copy and Equals.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonHorizontal2

#Region "Constructor"
		Public Sub New()

		End Sub
#End Region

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
		Public Function Copy() As CCommonHorizontal2
			Dim objInfo As New CCommonHorizontal2
			With objInfo
				.Direction = Me.Direction
				.Value = Me.Value
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Two instances are equal when Direction and Value both match by ordinal comparison; with
		''' no Enable field there is nothing else to check.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonHorizontal2) As Boolean

			With objInfo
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
