' Holds an entry's destination data: the abbreviation number, 30 program slots, the send settings
' and a sub-destination one-touch number. Copy makes a new instance, while CopyToObject writes
' into an existing one.
Option Strict On
Namespace ABU.Data.Info.Parameter

	Public Class CAbbrInfo
		''' <summary>
		''' Upper bound, not a count: OnProgram has 30 slots, from 0 to 29.
		''' </summary>
		Public Const MAX_PROGRAM As Integer = 29

		Public AbbrNo As String
		Public OnProgram(MAX_PROGRAM) As String
		Public SendInfo As CSendInfo
		Public SubDestOnetouchNo As String

		Public Sub New()
			AbbrNo = ""
			Dim k As Integer
			For k = 0 To UBound(OnProgram)
				OnProgram(k) = ""
			Next
			SendInfo = New CSendInfo
			SubDestOnetouchNo = ""
		End Sub

#Region "BaseReadWrite"
		Public Sub SetDefault()
		End Sub
#End Region

		''' <summary>
		''' AbbrNo is not compared, so entries that ReNumber gives different numbers can still be
		''' equal.
		''' </summary>
		Public Function Equals(ByVal oAbbrInfo As CAbbrInfo) As Boolean
			Dim TempAbbrInfo As CAbbrInfo = oAbbrInfo

			If Not Me.SendInfo.Equals(TempAbbrInfo.SendInfo) Then
				Return False
			End If

			Dim i As Integer
			For i = 0 To UBound(OnProgram)
				If Not OnProgram(i) = TempAbbrInfo.OnProgram(i) Then
					Return False
				End If
			Next i
			If Not (Me.SubDestOnetouchNo = TempAbbrInfo.SubDestOnetouchNo) Then
				Return False
			End If
			Return True
		End Function

		Public Function Copy() As CAbbrInfo
			Dim tempAbbrInfo As New CAbbrInfo

			With tempAbbrInfo
				.AbbrNo = Me.AbbrNo

				Dim i As Integer
				For i = 0 To UBound(Me.OnProgram)
					.OnProgram(i) = Me.OnProgram(i)
				Next i

				.SendInfo = Me.SendInfo.Copy
				.SubDestOnetouchNo = Me.SubDestOnetouchNo
			End With

			Return tempAbbrInfo
		End Function

		''' <summary>
		''' Fills the given object instead of allocating one. SendInfo goes into the target's
		''' existing SendInfo through its own CopyToObject, and the same object is returned.
		''' </summary>
		Public Function CopyToObject(ByRef oAbbrInfo As CAbbrInfo) As CAbbrInfo
			Dim TempAbbrInfo As CAbbrInfo = oAbbrInfo
			With TempAbbrInfo
				.AbbrNo = Me.AbbrNo

				Dim i As Integer
				For i = 0 To UBound(Me.OnProgram)
					.OnProgram(i) = Me.OnProgram(i)
				Next i

				Me.SendInfo.CopyToObject(.SendInfo)
				.SubDestOnetouchNo = Me.SubDestOnetouchNo
			End With
			Return oAbbrInfo
		End Function
	End Class
End Namespace
