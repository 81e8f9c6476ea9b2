' Stores an X and Y dimension as strings, so no numeric parsing or range check happens here.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonDimension

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region

		Private myX As String = ""
		Public Property X() As String
			Get
				Return myX
			End Get
			Set(ByVal Value As String)
				myX = Value
			End Set
		End Property

		Private myY As String = ""
		Public Property Y() As String
			Get
				Return myY
			End Get
			Set(ByVal Value As String)
				myY = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonDimension
			Dim objInfo As New CCommonDimension
			With objInfo
				.X = Me.X
				.Y = Me.Y
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Compares the strings exactly as written, so an X of "10" and one of "10.0" are unequal
		''' even though they denote the same number. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonDimension) As Boolean

			With objInfo
				If Not Me.X.Equals(.X) Then
					Return False
				End If
				If Not Me.Y.Equals(.Y) Then
					Return False
				End If
			End With

			Return True
		End Function

#End Region

#End Region

	End Class
End Namespace
