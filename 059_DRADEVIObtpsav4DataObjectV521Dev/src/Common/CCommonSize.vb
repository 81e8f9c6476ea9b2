' Stores a size as X and Y strings; Copy returns a new instance holding the same two values.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonSize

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
		Public Function Copy() As CCommonSize
			Dim objInfo As New CCommonSize
			With objInfo
				.X = Me.X
				.Y = Me.Y
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Checks X and then Y by ordinal string comparison, so a size of X "10" and Y "20" is
		''' unequal to one with the axes swapped.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonSize) As Boolean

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
