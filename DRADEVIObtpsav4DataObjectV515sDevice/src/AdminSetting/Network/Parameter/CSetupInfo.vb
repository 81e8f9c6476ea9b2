' Holds six location strings as an XML-serializable record with a value copy and a field-by-field
' equality test; it has no derived or Boolean views.
Namespace AdminSetting.Network.Parameter
	<System.Xml.Serialization.XmlType(TypeName := "SetupInfo")> _
	Public Class CSetupInfo
		Private myCountry As String
		Private myOrganization As String
		Private myBranch As String
		Private myBuilding As String
		Private myFloor As String
		Private myBlock As String

		Public Property Country() As String
			Get
				Return myCountry
			End Get
			Set(ByVal Value As String)
				myCountry = Value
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

		Public Property Branch() As String
			Get
				Return myBranch
			End Get
			Set(ByVal Value As String)
				myBranch = Value
			End Set
		End Property

		Public Property Building() As String
			Get
				Return myBuilding
			End Get
			Set(ByVal Value As String)
				myBuilding = Value
			End Set
		End Property

		Public Property Floor() As String
			Get
				Return myFloor
			End Get
			Set(ByVal Value As String)
				myFloor = Value
			End Set
		End Property

		Public Property Block() As String
			Get
				Return myBlock
			End Get
			Set(ByVal Value As String)
				myBlock = Value
			End Set
		End Property

		''' <summary>
		''' All six fields start as empty strings, so Equals can call String.Equals on each without
		''' a Nothing check; two fresh objects compare equal.
		''' </summary>
		Public Sub New()
			myCountry = ""
			myOrganization = ""
			myBranch = ""
			myBuilding = ""
			myFloor = ""
			myBlock = ""
		End Sub

		''' <summary>
		''' Assigns each property into a new instance; because strings are immutable, later edits to
		''' either object do not reach the other.
		''' </summary>
		Public Function Copy() As CSetupInfo
			Dim retInfo As New CSetupInfo
			With retInfo
				.Country = Me.Country
				.Organization = Me.Organization
				.Branch = Me.Branch
				.Building = Me.Building
				.Floor = Me.Floor
				.Block = Me.Block
			End With
			Return retInfo
		End Function

		''' <summary>
		''' Compares Country, Organization, Branch, Building, Floor and Block in that order with
		''' ordinal, case-sensitive matching, so "A" and "a" differ; returns False at the first
		''' mismatch and expects objInfo to be non-Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSetupInfo) As Boolean
			With objInfo
				If Me.Country.Equals(.Country) = False Then
					Return False
				End If
				If Me.Organization.Equals(.Organization) = False Then
					Return False
				End If
				If Me.Branch.Equals(.Branch) = False Then
					Return False
				End If
				If Me.Building.Equals(.Building) = False Then
					Return False
				End If
				If Me.Floor.Equals(.Floor) = False Then
					Return False
				End If
				If Me.Block.Equals(.Block) = False Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
