' Holds a position adjustment as four flat strings, an adjust setting and a value for each of the
' horizontal and vertical axes. CCommonPositionAdjust uses nested objects instead. Copy duplicates
' all four strings into a new instance, and Equals compares them in declaration order.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonPositionAdjustMM

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region

		Private myHorizontalAdjust As String = ""
		Public Property HorizontalAdjust() As String
			Get
				Return myHorizontalAdjust
			End Get
			Set(ByVal Value As String)
				myHorizontalAdjust = Value
			End Set
		End Property

		Private myHorizontalValue As String = ""
		Public Property HorizontalValue() As String
			Get
				Return myHorizontalValue
			End Get
			Set(ByVal Value As String)
				myHorizontalValue = Value
			End Set
		End Property

		Private myVerticalAdjust As String = ""
		Public Property VerticalAdjust() As String
			Get
				Return myVerticalAdjust
			End Get
			Set(ByVal Value As String)
				myVerticalAdjust = Value
			End Set
		End Property

		Private myVerticalValue As String = ""
		Public Property VerticalValue() As String
			Get
				Return myVerticalValue
			End Get
			Set(ByVal Value As String)
				myVerticalValue = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonPositionAdjustMM
			Dim objInfo As New CCommonPositionAdjustMM

			With objInfo
				.HorizontalAdjust = Me.HorizontalAdjust
				.HorizontalValue = Me.HorizontalValue
				.VerticalAdjust = Me.VerticalAdjust
				.VerticalValue = Me.VerticalValue
			End With

			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Returns False at the first field that differs, checking the horizontal fields before the
		''' vertical ones. The comparison is on raw text, so a HorizontalValue of "1" and one of
		''' "1.0" count as different. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
										CCommonPositionAdjustMM) As Boolean
			With objInfo
				If Not Me.HorizontalAdjust.Equals(.HorizontalAdjust) Then
					Return False
				End If
				If Not Me.HorizontalValue.Equals(.HorizontalValue) Then
					Return False
				End If
				If Not Me.VerticalAdjust.Equals(.VerticalAdjust) Then
					Return False
				End If
				If Not Me.VerticalValue.Equals(.VerticalValue) Then
					Return False
				End If


			End With

			Return True
		End Function

#End Region

#End Region

	End Class
End Namespace
