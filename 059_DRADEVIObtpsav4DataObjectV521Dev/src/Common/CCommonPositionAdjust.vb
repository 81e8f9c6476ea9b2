' Combines a horizontal and a vertical adjustment, each a nested object created at construction.
' Copy and Equals work by delegating to the nested objects' own Copy and Equals.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonPositionAdjust

#Region "Constructor"
		Public Sub New()

		End Sub
#End Region

		Private myHorizontal As New CCommonHorizontal
		Public Property Horizontal() As CCommonHorizontal
			Get
				Return myHorizontal
			End Get
			Set(ByVal Value As CCommonHorizontal)
				myHorizontal = Value
			End Set
		End Property

		Private myVertical As New CCommonVertical
		Public Property Vertical() As CCommonVertical
			Get
				Return myVertical
			End Get
			Set(ByVal Value As CCommonVertical)
				myVertical = Value
			End Set
		End Property


#Region " Function "

#Region " Copy "
		''' <summary>
		''' The horizontal part gets a new CCommonHorizontal from its Copy, so the result does not
		''' share that object with this instance.
		''' </summary>
		Public Function Copy() As CCommonPositionAdjust
			Dim objInfo As New CCommonPositionAdjust
			With objInfo
				.Horizontal = Me.Horizontal.Copy
				.Vertical = Me.Vertical.Copy
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' objInfo and both nested parts on each side must be non-Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonPositionAdjust) As Boolean

			With objInfo

				If Not Me.Horizontal.Equals(.Horizontal) Then
					Return False
				End If
				If Not Me.Vertical.Equals(.Vertical) Then
					Return False
				End If

			End With

			Return True
		End Function

#End Region

#End Region

	End Class

End Namespace
