' Holds operator details (user type, user name and password) as strings, with Copy and Equals
' working over all three.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonOperatorInf

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region

		Private myUserType As String = ""
		Public Property UserType() As String
			Get
				Return myUserType
			End Get
			Set(ByVal Value As String)
				myUserType = Value
			End Set
		End Property

		Private myUserName As String = ""
		Public Property UserName() As String
			Get
				Return myUserName
			End Get
			Set(ByVal Value As String)
				myUserName = Value
			End Set
		End Property

		''' <summary>
		''' Copy carries this value into each new instance unchanged, so every copy holds the same
		''' password text.
		''' </summary>
		Private myPassword As String = ""
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonOperatorInf
			Dim objInfo As New CCommonOperatorInf
			With objInfo
				.UserType = Me.UserType
				.UserName = Me.UserName
				.Password = Me.Password
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' All three fields must match by ordinal comparison, so user names that differ only in
		''' letter case make the objects unequal. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonOperatorInf) As Boolean

			With objInfo
				If Not Me.UserType.Equals(.UserType) Then
					Return False
				End If
				If Not Me.UserName.Equals(.UserName) Then
					Return False
				End If
				If Not Me.Password.Equals(.Password) Then
					Return False
				End If


			End With

			Return True
		End Function

#End Region

#End Region

	End Class
End Namespace
