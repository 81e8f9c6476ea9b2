' Holds SSL certificate request settings: an enable flag kept as "True"/"False" text, five text
' fields for organization, post, locality, state and country, a validity object, an encryption
' strength and a request string. Copy builds a new instance member by member and takes the
' validity from its own Copy. Equals compares the same nine members in the same order. No member
' converts the text to other types, so callers read and write the raw strings.
Namespace AdminSetting.Network
	''' <summary>
	''' The XML namespace is set on the type, so this class serializes under
	''' DataObjectV74.Device.AdminSetting.Network rather than the document's default namespace.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network")> Public Class CSsl
		''' <summary>
		''' 使用する(true/False)
		''' </summary>
		Private myEnable As String = "False"
		''' <summary>
		''' Organization
		''' </summary>
		Private myOrganization As String = ""
		''' <summary>
		''' Post
		''' </summary>
		Private myPost As String = ""
		''' <summary>
		''' Locality
		''' </summary>
		Private myLocality As String = ""
		''' <summary>
		''' State
		''' </summary>
		Private myState As String = ""
		''' <summary>
		''' Country
		''' </summary>
		Private myCountry As String = ""
		''' <summary>
		''' Validity
		''' </summary>
		Private myValidity As New Parameter.CValidity
		''' <summary>
		''' EncryptionStrength
		''' </summary>
		Private myEncryptionStrength As String = ""
		''' <summary>
		''' RequestString
		''' </summary>
		Private myRequestString As String = ""

		''' <summary>
		''' Plain text defaulting to "False"; nothing here checks or converts what is assigned.
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property Organization() As String
			Get
				Return myOrganization
			End Get
			Set(ByVal Value As String)
				myOrganization = Value
			End Set
		End Property

		Public Property Post() As String
			Get
				Return myPost
			End Get
			Set(ByVal Value As String)
				myPost = Value
			End Set
		End Property

		Public Property Locality() As String
			Get
				Return myLocality
			End Get
			Set(ByVal Value As String)
				myLocality = Value
			End Set
		End Property

		Public Property State() As String
			Get
				Return myState
			End Get
			Set(ByVal Value As String)
				myState = Value
			End Set
		End Property

		Public Property Country() As String
			Get
				Return myCountry
			End Get
			Set(ByVal Value As String)
				myCountry = Value
			End Set
		End Property

		''' <summary>
		''' Assigning here stores the reference given, whereas Copy takes the nested object from
		''' Validity.Copy().
		''' </summary>
		Public Property Validity() As Parameter.CValidity
			Get
				Return myValidity
			End Get
			Set(ByVal Value As Parameter.CValidity)
				myValidity = Value
			End Set
		End Property

		Public Property EncryptionStrength() As String
			Get
				Return myEncryptionStrength
			End Get
			Set(ByVal Value As String)
				myEncryptionStrength = Value
			End Set
		End Property

        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property

		''' <summary>
		''' Empty; all defaults come from the field initializers.
		''' </summary>
		Public Sub New()

		End Sub

        Public Function Copy() As CSsl
            ' The With block only lets the source members be read as .Enable and so on; the new
            ' instance is always named explicitly.
            With Me
                Dim SslValue As New CSsl

                SslValue.Enable = .Enable

                SslValue.Organization = .Organization

                SslValue.Post = .Post

                SslValue.Locality = .Locality

                SslValue.State = .State

                SslValue.Country = .Country

                ' Only the validity needs its own Copy call; every other member is an immutable
                ' string and is assigned directly.
                SslValue.Validity = .Validity.Copy()

                SslValue.EncryptionStrength = .EncryptionStrength

                SslValue.RequestString = .RequestString

                Return SslValue
            End With
        End Function


        ''' <summary>
        ''' Returns False at the first differing member, in declaration order. Strings are compared
        ''' case-sensitively, and objInfo, Validity and each string must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If

                If (Not (Me.Organization.Equals(.Organization))) Then
                    Return False
                End If

                If (Not (Me.Post.Equals(.Post))) Then
                    Return False
                End If

                If (Not (Me.Locality.Equals(.Locality))) Then
                    Return False
                End If

                If (Not (Me.State.Equals(.State))) Then
                    Return False
                End If

                If (Not (Me.Country.Equals(.Country))) Then
                    Return False
                End If

                If (Not (Me.Validity.Equals(.Validity))) Then
                    Return False
                End If

                If (Not (Me.EncryptionStrength.Equals(.EncryptionStrength))) Then
                    Return False
                End If

                If (Not (Me.RequestString.Equals(.RequestString))) Then
                    Return False
                End If
            End With
            Return True
        End Function
	End Class
End Namespace
