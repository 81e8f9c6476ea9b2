' Holds two string flags for a delete request, DeleteAll and DeleteNo, with Copy and Equals
' helpers that treat the pair as a single value.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonDeleteFlg

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region

		Private myDeleteAll As String = ""
		Public Property DeleteAll() As String
			Get
				Return myDeleteAll
			End Get
			Set(ByVal Value As String)
				myDeleteAll = Value
			End Set
		End Property

		Private myDeleteNo As String = ""
		Public Property DeleteNo() As String
			Get
				Return myDeleteNo
			End Get
			Set(ByVal Value As String)
				myDeleteNo = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonDeleteFlg
			Dim objInfo As New CCommonDeleteFlg
			With objInfo
				.DeleteAll = Me.DeleteAll
				.DeleteNo = Me.DeleteNo
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Returns True only when DeleteAll and DeleteNo both match by ordinal string comparison.
		''' Because the values are compared as text, a DeleteNo of "1" and one of "01" count as
		''' different.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonDeleteFlg) As Boolean

			With objInfo

				If Not Me.DeleteAll.Equals(.DeleteAll) Then
					Return False
				End If
				If Not Me.DeleteNo.Equals(.DeleteNo) Then
					Return False
				End If

			End With

			Return True
		End Function

#End Region

#End Region

	End Class
End Namespace
