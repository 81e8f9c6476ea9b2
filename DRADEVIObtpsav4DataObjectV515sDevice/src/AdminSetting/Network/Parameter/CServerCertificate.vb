' Holds three certificate-related strings for XML serialization and gives each a Boolean view that
' reads and writes On or Off in that same field. Because the Boolean views and the string
' properties share storage, setting IsCN replaces any text in CN with On or Off.
Namespace AdminSetting.Network.Parameter
	''' <summary>
	''' Carries no XmlType attribute, so XmlSerializer uses the class name CServerCertificate as the
	''' type name.
	''' </summary>
	Public Class CServerCertificate
		Private myExpirationDate As String
		Private myCN As String
		Private myChain As String

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		Public Property ExpirationDate() As String
			Get
				Return myExpirationDate
			End Get
			Set(ByVal Value As String)
				myExpirationDate = Value
			End Set
		End Property

		Public Property CN() As String
			Get
				Return myCN
			End Get
			Set(ByVal Value As String)
				myCN = Value
			End Set
		End Property

		Public Property Chain() As String
			Get
				Return myChain
			End Get
			Set(ByVal Value As String)
				myChain = Value
			End Set
		End Property

		''' <summary>
		''' Fields start empty rather than Off; the first read of an Is property rewrites its field
		''' to Off.
		''' </summary>
		Public Sub New()
			myExpirationDate = ""
			myCN = ""
			myChain = ""
		End Sub

		Public Function Copy() As CServerCertificate
			Dim retInfo As New CServerCertificate
			With retInfo
				.ExpirationDate = Me.ExpirationDate
				.CN = Me.CN
				.Chain = Me.Chain
			End With
			Return retInfo
		End Function

		''' <summary>
		''' Ordinal comparison of the three fields in order; objInfo and this object's fields must
		''' be non-Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CServerCertificate) As Boolean
			With objInfo
				If Me.ExpirationDate.Equals(.ExpirationDate) = False Then
					Return False
				End If
				If Me.CN.Equals(.CN) = False Then
					Return False
				End If
				If Me.Chain.Equals(.Chain) = False Then
					Return False
				End If
			End With

			Return True
		End Function

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsExpirationDate() As Boolean
			Get
				' Worked case: a fresh object has ExpirationDate empty, so this read sets it to
				' Off and returns False; any text other than On also returns False and is left as
				' it was.
				If myExpirationDate Is Nothing OrElse myExpirationDate.Length = 0 Then
					myExpirationDate = COMMON_OFF
				End If
				If myExpirationDate.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myExpirationDate = COMMON_ON
				Else
					myExpirationDate = COMMON_OFF
				End If
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsCN() As Boolean
			Get
				If myCN Is Nothing OrElse myCN.Length = 0 Then
					myCN = COMMON_OFF
				End If
				If myCN.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myCN = COMMON_ON
				Else
					myCN = COMMON_OFF
				End If
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsChain() As Boolean
			Get
				If myChain Is Nothing OrElse myChain.Length = 0 Then
					myChain = COMMON_OFF
				End If
				If myChain.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myChain = COMMON_ON
				Else
					myChain = COMMON_OFF
				End If
			End Set
		End Property

	End Class
End Namespace
