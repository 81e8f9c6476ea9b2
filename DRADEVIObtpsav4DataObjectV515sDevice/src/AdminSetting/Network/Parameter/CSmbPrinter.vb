' Holds one SMB printer entry as an index text and a name text, with a Copy that duplicates both
' and an Equals that compares both.
Namespace AdminSetting.Network.Parameter

	<System.Xml.Serialization.XmlType(TypeName := "SmbPrinter")> _
	Public Class CSmbPrinter
		Private myIndex As String
		Private myName As String

		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property

		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal Value As String)
				myName = Value
			End Set
		End Property

		Public Sub New()
			' Both fields start as empty strings, so Equals can call String.Equals on them without
			' meeting Nothing on a fresh instance.
			myIndex = ""
			myName = ""
		End Sub

		Public Function Copy() As CSmbPrinter
			Dim retInfo As New CSmbPrinter
			With retInfo
				.Index = Me.Index
				.Name = Me.Name
			End With
			Return retInfo
		End Function

		Public Function Equals(ByVal objInfo As CSmbPrinter) As Boolean
			With objInfo
				' The comparison is ordinal and case-sensitive, and a Nothing argument throws when
				' its Index is read.
				If Me.Index.Equals(.Index) = False Then
					Return False
				End If
				If Me.Name.Equals(.Name) = False Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class

End Namespace
