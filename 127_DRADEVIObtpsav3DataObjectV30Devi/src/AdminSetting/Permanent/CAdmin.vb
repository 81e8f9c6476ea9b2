' Stores administrator contact details (name, internal telephone and address) as strings that
' default to "". Copy duplicates them, and Equals compares them in declaration order.
Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV30.Device.AdminSetting.Permanent")> _
	Public Class CAdmin
		' Field
		Private myName As String = ""
		Private myInternalTelephone As String = ""
		Private myAddress As String = ""

		' Class Property
		Public Property Name() As String
			Get
				Return (myName)
			End Get
			Set(ByVal Value As String)
				myName = Value
			End Set
		End Property
		Public Property InternalTelephone() As String
			Get
				Return (myInternalTelephone)
			End Get
			Set(ByVal Value As String)
				myInternalTelephone = Value
			End Set
		End Property
		Public Property Address() As String
			Get
				Return (myAddress)
			End Get
			Set(ByVal Value As String)
				myAddress = Value
			End Set
		End Property

		' Method
		Public Sub New()

		End Sub

		' Support Function
		Public Function Copy() As CAdmin
			Dim cp As CAdmin
			cp = New CAdmin
			With cp
				' Strings are immutable, so the copy and the source can safely share the same
				' string instances.
				.Name = Me.Name
				.InternalTelephone = Me.InternalTelephone
				.Address = Me.Address
			End With
			Copy = cp
		End Function

		''' <summary>
		''' The comparison is ordinal and case-sensitive and stops at the first difference. objInfo
		''' and each property must not be Nothing, because String.Equals is called on them.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean
			With objInfo
				If Me.Name.Equals(.Name) = False Then
					Return (False)
				End If
				If Me.InternalTelephone.Equals(.InternalTelephone) = False Then
					Return (False)
				End If
				If Me.Address.Equals(.Address) = False Then
					Return (False)
				End If
			End With
			Return (True)
		End Function
	End Class
End Namespace
