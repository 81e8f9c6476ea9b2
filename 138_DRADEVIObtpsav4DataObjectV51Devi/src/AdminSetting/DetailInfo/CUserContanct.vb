' Stores four free-text contact fields that XmlSerializer writes under the type name UserContact.
' Copy returns a new object holding the same strings, and Equals compares all four. The
' constructor sets each field to empty text, so Equals can call String.Equals on a new object
' without a null check.
Namespace AdminSetting.DetailInfo

    <Xml.Serialization.XmlType(TypeName:="UserContact")> _
    Public Class CUserContanct

#Region "const"

#End Region

#Region "private members"

        Private myContact As String
        Private myName As String
        Private myLocation As String
        Private myInternalNumber As String

#End Region

#Region "property"

        Public Property Contact() As String
            Get
                Return myContact
            End Get
            Set(ByVal value As String)
                myContact = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        Public Property InternalNumber() As String
            Get
                Return myInternalNumber
            End Get
            Set(ByVal value As String)
                myInternalNumber = value
            End Set
        End Property

#End Region
        #Region "constructor"

			Public Sub New()
				Contact = ""
				Name = ""
				Location = ""
				InternalNumber = ""
			End Sub

#End Region

#Region "method"

			''' <summary>
			''' Strings are immutable, so sharing the references gives a copy that cannot change
			''' under the original.
			''' </summary>
			Public Function Copy() As CUserContanct
				Dim objState As New CUserContanct
				With objState
					.Contact = Me.Contact
					.Name = Me.Name
					.Location = Me.Location
					.InternalNumber = Me.InternalNumber
				End With
				Return objState
			End Function

			''' <summary>
			''' Ordinal, case-sensitive comparison that returns at the first mismatch, in the order
			''' Contact, Name, Location, InternalNumber. A Nothing argument, or a field on Me set to
			''' Nothing, raises NullReferenceException, while a Nothing field on objInfo just yields
			''' False.
			''' </summary>
			Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
				With objInfo
					If Not Me.Contact.Equals(.Contact) Then
						Return False
					End If
					If Not Me.Name.Equals(.Name) Then
						Return False
					End If
					If Not Me.Location.Equals(.Location) Then
						Return False
					End If
					If Not Me.InternalNumber.Equals(.InternalNumber) Then
						Return False
					End If
				End With
				Return True
			End Function

#End Region

	End Class

End Namespace
