' Holds one Active Directory domain entry as three string properties (Index, Entry and
' ActiveDirectoryDomain), with defaults "1", "False" and an empty string, and provides a value
' copy and a field-by-field comparison. The XmlType attribute names the element
' ActiveDirectoryDomainInfo when the object is XML-serialized.
Option Explicit On

Namespace UserAuth.Parameter
	''' <summary>
	''' Class for active directory domains
	''' </summary>
	<Xml.Serialization.XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
	Public Class CActiveDirectoryDomainInfo
#Region "Constructors"

		''' <summary>
		''' Constructor
		''' </summary>
		Sub New()

		End Sub

#End Region

#Region "Attribute"
		''' <summary>
		''' Attribute Index
		''' </summary>
		Private myIndex As String = "1"

		''' <summary>
		''' Attribute Entry
		''' </summary>
		Private myEntry As String = "False"

        ''' <summary>
        ''' Attribute ActiveDirectoryDomain
        ''' </summary>
        Private myActiveDirectoryDomain As String = ""


#End Region

#Region "Properties"
		''' <summary>
		''' Index
		''' </summary>
		Public Property Index() As String
			Get
				Return (myIndex)
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property

		''' <summary>
		''' Entry
		''' </summary>
		Public Property Entry() As String
			Get
				Return (myEntry)
			End Get
			Set(ByVal Value As String)
				myEntry = Value
			End Set
		End Property

		''' <summary>
        ''' ActiveDirectoryDomain
		''' </summary>
        Public Property ActiveDirectoryDomain() As String
			Get
                Return (myActiveDirectoryDomain)
			End Get
			Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
			End Set
		End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Get Copy ActiveDirectoryDomainInfo
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Builds a new instance and assigns each of the three strings to it; strings are
            ' immutable, so the copy and the source share nothing that either could change.
            Dim objInfo As CActiveDirectoryDomainInfo = New CActiveDirectoryDomainInfo
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain

            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' Compares Index, Entry and ActiveDirectoryDomain in that order with case-sensitive
            ' String.Equals and returns False at the first difference. objInfo and this instance's
            ' three fields must not be Nothing, because both sides are dereferenced.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return (False)
                If Me.Entry.Equals(.Entry) = False Then Return (False)
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return (False)

            End With
            Return (True)
        End Function
#End Region


    End Class
End Namespace
