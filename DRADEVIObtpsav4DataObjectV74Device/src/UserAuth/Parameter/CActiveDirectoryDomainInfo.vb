' Carries one Active Directory domain entry as three text values, index, entry flag and domain
' name, serialized to XML under the name ActiveDirectoryDomainInfo. A new instance holds index
' "1", entry "False" and an empty domain. Copy duplicates and Equals compares all three values.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Active Directory設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType("ActiveDirectoryDomainInfo")>
    Public Class CActiveDirectoryDomainInfo
		Inherits Object

#Region "Member variables"
		''' <summary>
		''' The index is text, "1" by default.
		''' </summary>
		Private myIndex As String
		''' <summary>
		''' The entry flag is text rather than a Boolean; its default is "False".
		''' </summary>
		Private myEntry As String
		Private myActiveDirectoryDomain As String
#End Region

#Region "Public property"

		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal value As String)
				myIndex = value
			End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

		Public Property ActiveDirectoryDomain() As String
			Get
				Return myActiveDirectoryDomain
			End Get
			Set(ByVal value As String)
				myActiveDirectoryDomain = value
			End Set
		End Property

#End Region


#Region "Default value"
		''' <summary>
		''' All three fields start non-Nothing, which keeps the Equals calls on this object's values
		''' from throwing.
		''' </summary>
		Public Sub New()
			'Index=1, Entry=false, ActiveDirectoryDomain=""
			myIndex = "1"
			myEntry = "False"
			myActiveDirectoryDomain = ""
		End Sub
#End Region

#Region "Public function"
		''' <summary>
		''' The copy can share the string references, because .NET strings are immutable.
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
		''' Ordinal, case-sensitive comparison of index, entry and domain that stops at the first
		''' difference, so "False" and "false" differ. objInfo must not be Nothing. A Nothing value
		''' on this side throws, while a Nothing value on the other side gives False.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

			With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If

                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If

                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If
            End With
            Return True
		End Function
#End Region

    End Class
End Namespace
