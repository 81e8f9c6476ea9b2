' Holds one Active Directory domain entry as three strings: an index starting at "1", an entry
' flag kept as Boolean text starting at "False", and the domain name starting empty. It is
' serialized as XML type ActiveDirectoryDomainInfo, with Copy and a field-by-field Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
	<XmlType(TypeName:="ActiveDirectoryDomainInfo")>
	Public Class CActiveDirectoryDomainInfo
		''' <summary>オブジェクトリソースのインデックス</summary>
		Private myIndex As String = "1"
		''' <summary>エントリー有無</summary>
		Private myEntry As String = False.ToString
		''' <summary>アクティブディレクトリドメイン</summary>
		Private myActiveDirectoryDomain As String = ""

		'---------------------------------------------------------------------
		' property 
		'---------------------------------------------------------------------
		''' <summary>オブジェクトリソースのインデックスへアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property
		''' <summary>エントリー有無へアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property Entry() As String
			Get
				Return myEntry
			End Get
			Set(ByVal Value As String)
				myEntry = Value
			End Set
		End Property
		''' <summary>アクティブディレクトリドメインへアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property ActiveDirectoryDomain() As String
			Get
				Return myActiveDirectoryDomain
			End Get
			Set(ByVal Value As String)
				myActiveDirectoryDomain = Value
			End Set
		End Property

		'---------------------------------------------------------------------
		' constructer
		'---------------------------------------------------------------------
		Sub New()
		End Sub
		''' <summary>
		''' Strings are immutable, so assigning the three values gives the copy no state shared with
		''' this object.
		''' </summary>
		Public Function Copy() As CActiveDirectoryDomainInfo
			Dim objInfo As New CActiveDirectoryDomainInfo

			With objInfo
				.Index = Me.Index
				.Entry = Me.Entry
				.ActiveDirectoryDomain = Me.ActiveDirectoryDomain
			End With

			Return objInfo
		End Function
		''' <summary>
		''' Compares all three strings with String.Equals, which is ordinal and case-sensitive.
		''' objInfo must not be Nothing, and a field set to Nothing on this side throws, since
		''' Equals is called on it.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
			With objInfo
				If Not (Me.Index.Equals(.Index)) Then Return False
				If Not (Me.Entry.Equals(.Entry)) Then Return False
				If Not (Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
