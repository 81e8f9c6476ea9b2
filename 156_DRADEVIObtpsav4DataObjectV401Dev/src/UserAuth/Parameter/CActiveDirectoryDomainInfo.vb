' Holds one Active Directory domain entry, made of an index, an entry switch and a domain name,
' all kept as strings, together with a typed list of such entries. Copy duplicates every field,
' and Equals compares every field with ordinal string comparison, stopping at the first mismatch.
' The list deep-copies its elements and compares them position by position, so the same entries in
' a different order are not equal.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' The defaults are Index "1" and Entry "False". Both are strings, so they are serialized and
	''' compared as text rather than as a number and a Boolean.
	''' </summary>
	<XmlType("ActiveDirectoryDomainInfo")> _
	Public Class CActiveDirectoryDomainInfo

		' Index
		Private myIndex As String = "1"

		' Entry
		Private myEntry As String = "False"

		' ActiveDirectoryDomain
		Private myActiveDirectoryDomain As String = ""

		''' <summary>Index</summary>
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property

		''' <summary>Entry</summary>
		Public Property Entry() As String
			Get
				Return myEntry
			End Get
			Set(ByVal Value As String)
				myEntry = Value
			End Set
		End Property

		''' <summary>ActiveDirectory Domain</summary>
		Public Property ActiveDirectoryDomain() As String
			Get
				Return myActiveDirectoryDomain
			End Get
			Set(ByVal Value As String)
				myActiveDirectoryDomain = Value
			End Set
		End Property

		''' <summary>
		''' Default Constructor.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' make deep copy
		''' </summary>
		Public Function Copy() As CActiveDirectoryDomainInfo

			' All three fields are strings, and strings are immutable, so assigning them gives an
			' independent copy.
			Dim retObject As New CActiveDirectoryDomainInfo

			With retObject
				.Index = myIndex
				.Entry = myEntry
				.ActiveDirectoryDomain = myActiveDirectoryDomain
			End With

			Return retObject

		End Function

		''' <summary>
		''' Checks if values of the data object equals with this object's.
		''' </summary>
		Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

			' String.Equals is ordinal and case-sensitive, so "False" and "false" in Entry count
			' as different.
			With objInfo
				If Me.Index.Equals(.Index) = False Then
					Return False
				End If

				If Me.Entry.Equals(.Entry) = False Then
					Return False
				End If

				If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then
					Return False
				End If

			End With

			Return True

		End Function

	End Class

	''' <summary>
	''' This typed wrapper over CollectionBase casts each stored Object back to
	''' CActiveDirectoryDomainInfo on read.
	''' </summary>
	<XmlType("ActiveDirectoryDomainInfoList")> _
	Public Class CActiveDirectoryDomainInfoList
		Inherits CollectionBase

		''' <summary>
		''' Default Constructor.
		''' </summary>
		Public Sub New()
		End Sub

		Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
			Get
				Return CType(List(index), CActiveDirectoryDomainInfo)
			End Get
			Set(ByVal value As CActiveDirectoryDomainInfo)
				List(index) = value
			End Set
		End Property

		Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
			Return List.Contains(value)
		End Function

		''' <summary>
		''' make deep copy
		''' </summary>
		Public Function Copy() As CActiveDirectoryDomainInfoList

			' Each entry is copied with its own Copy, so the new list shares no entries with this
			' one.
			Dim retObj As New CActiveDirectoryDomainInfoList
			Dim i As Integer

			For i = 0 To Count - 1
				retObj.Add(Item(i).Copy())
			Next

			Return retObj

		End Function

		''' <summary>
		''' Checks if values of the data object equals with this object's.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean

			' A Nothing argument or a different count fails at once, before any entry is compared.
			If objInfo Is Nothing Then Return False

			If objInfo.Count <> Me.Count Then Return False

			Dim i As Integer

			For i = 0 To Me.Count - 1
				' Entries are paired by position, so the same entries in a different order give
				' False.
				If objInfo(i).Equals(Me.Item(i)) = False Then
					Return False
				End If
			Next

			Return True

		End Function

	End Class

End Namespace
