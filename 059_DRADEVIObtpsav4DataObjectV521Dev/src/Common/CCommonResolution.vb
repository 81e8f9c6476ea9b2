' Stores a resolution as X and Y strings, with no numeric conversion, plus Copy and Equals
' helpers.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonResolution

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
		Public Function Copy() As CCommonResolution
			Dim objInfo As New CCommonResolution
			With objInfo
				.X = Me.X
				.Y = Me.Y
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Equal only when both axes match exactly as text. For example, X "600" with Y "600"
		''' compared against X "600" with Y "1200" passes the X check and returns False at the Y
		''' check.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonResolution) As Boolean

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
