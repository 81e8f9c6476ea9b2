' Represents a range as a Start and a Length, both strings. CCommonObtainCondition uses it for its
' offset and index ranges, and CCommonRequestPageCondition for its request range.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonOffsetRange

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region

		Private myStart As String = ""
		Public Property Start() As String
			Get
				Return myStart
			End Get
			Set(ByVal Value As String)
				myStart = Value
			End Set
		End Property

		Private myLength As String = ""
		Public Property Length() As String
			Get
				Return myLength
			End Get
			Set(ByVal Value As String)
				myLength = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonOffsetRange
			Dim objInfo As New CCommonOffsetRange
			With objInfo
				.Start = Me.Start
				.Length = Me.Length
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Start and Length are compared as text, so a range with Start "0" and Length "10" equals
		''' only another range holding exactly those strings.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonOffsetRange) As Boolean

			With objInfo


				If Not Me.Start.Equals(.Start) Then
					Return False
				End If
				If Not Me.Length.Equals(.Length) Then
					Return False
				End If


			End With

			Return True
		End Function

#End Region

#End Region

	End Class
End Namespace
