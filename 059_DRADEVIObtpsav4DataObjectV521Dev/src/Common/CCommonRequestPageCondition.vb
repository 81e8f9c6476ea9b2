' Describes which pages to request: a Type string, a request range held as a CCommonOffsetRange,
' and a specified page string. Copy and Equals treat the range as a nested value through
' CCommonOffsetRange's own methods.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonRequestPageCondition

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

		Private myRequestRange As New CCommonOffsetRange
		Public Property RequestRange() As CCommonOffsetRange
			Get
				Return myRequestRange
			End Get
			Set(ByVal Value As CCommonOffsetRange)
				myRequestRange = Value
			End Set
		End Property

		Private mySpecifiedPage As String = ""
		Public Property SpecifiedPage() As String
			Get
				Return mySpecifiedPage
			End Get
			Set(ByVal Value As String)
				mySpecifiedPage = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		''' <summary>
		''' RequestRange is copied into a new CCommonOffsetRange, so a caller can edit Start or
		''' Length on the copy without altering this object.
		''' </summary>
		Public Function Copy() As CCommonRequestPageCondition
			Dim objInfo As New CCommonRequestPageCondition
			With objInfo

				.Type = Me.Type
				.RequestRange = Me.RequestRange.Copy
				.SpecifiedPage = Me.SpecifiedPage

			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Checks Type, then the range's Start and Length, then SpecifiedPage, stopping at the
		''' first mismatch.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
									CCommonRequestPageCondition) As Boolean

			With objInfo

				If Not Me.Type.Equals(.Type) Then
					Return False
				End If
				If Not Me.RequestRange.Equals(.RequestRange) Then
					Return False
				End If
				If Not Me.SpecifiedPage.Equals(.SpecifiedPage) Then
					Return False
				End If

			End With
			Return True
		End Function

#End Region

#End Region

	End Class
End Namespace
