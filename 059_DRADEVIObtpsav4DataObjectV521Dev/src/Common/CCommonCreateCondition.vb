' Records two string options for a create operation, AutoInfo and OverWrite. Copy produces a
' separate instance, and Equals compares both values.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonCreateCondition

#Region "Constructor"
		Public Sub New()

		End Sub
#End Region


		Private myAuto As String = ""
		Public Property AutoInfo() As String
			Get
				Return myAuto
			End Get
			Set(ByVal Value As String)
				myAuto = Value
			End Set
		End Property

		Private myOverWrite As String = ""
		Public Property OverWrite() As String
			Get
				Return myOverWrite
			End Get
			Set(ByVal Value As String)
				myOverWrite = Value
			End Set
		End Property


#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonCreateCondition
			Dim objInfo As New CCommonCreateCondition
			With objInfo
				.AutoInfo = Me.AutoInfo
				.OverWrite = Me.OverWrite
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Compares AutoInfo, then OverWrite, with case-sensitive String.Equals and returns False
		''' at the first difference. Both values on this instance and objInfo itself must be
		''' non-Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
							CCommonCreateCondition) As Boolean

			With objInfo

				If Not Me.AutoInfo.Equals(.AutoInfo) Then
					Return False
				End If
				If Not Me.OverWrite.Equals(.OverWrite) Then
					Return False
				End If

			End With

			Return True
		End Function

#End Region

#End Region

	End Class

End Namespace
