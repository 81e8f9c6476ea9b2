' Describes which items to obtain: a Type string, an offset range, a specified number and an index
' range. Both ranges are CCommonOffsetRange objects created at construction. Copy and Equals
' recurse into the two ranges through CCommonOffsetRange's own methods.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonObtainCondition

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region

		Private myType As String = ""
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

		Private myOffsetRange As New CCommonOffsetRange
		Public Property OffsetRange() As CCommonOffsetRange
			Get
				Return myOffsetRange
			End Get
			Set(ByVal Value As CCommonOffsetRange)
				myOffsetRange = Value
			End Set
		End Property

		Private mySpecifiedNo As String = ""
		Public Property SpecifiedNo() As String
			Get
				Return mySpecifiedNo
			End Get
			Set(ByVal Value As String)
				mySpecifiedNo = Value
			End Set
		End Property

		Private myIndexRange As New CCommonOffsetRange
		Public Property IndexRange() As CCommonOffsetRange
			Get
				Return myIndexRange
			End Get
			Set(ByVal Value As CCommonOffsetRange)
				myIndexRange = Value
			End Set
		End Property


#Region " Function "

#Region " Copy "
		''' <summary>
		''' Each range is copied with CCommonOffsetRange.Copy, which builds a new object, so
		''' changing a range on the copy leaves the original untouched. Plain assignment is enough
		''' for the two strings.
		''' </summary>
		Public Function Copy() As CCommonObtainCondition
			Dim objInfo As New CCommonObtainCondition
			With objInfo

				.Type = Me.Type
				.OffsetRange = Me.OffsetRange.Copy
				.SpecifiedNo = Me.SpecifiedNo
				.IndexRange = Me.IndexRange.Copy

			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' The range members are compared by value through CCommonOffsetRange.Equals, not by
		''' reference. Strings are compared ordinally.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonObtainCondition) As Boolean

			With objInfo

				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.OffsetRange.Equals(.OffsetRange) Then
					Return False
				End If
				If Not Me.SpecifiedNo.Equals(.SpecifiedNo) Then
					Return False
				End If
				If Not Me.IndexRange.Equals(.IndexRange) Then
					Return False
				End If

			End With

			Return True
		End Function

#End Region

#End Region

	End Class

End Namespace
