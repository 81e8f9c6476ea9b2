' Holds one Active Directory domain slot as three strings: an index, an entry flag kept as text
' and the domain name. New instances start at index "1", entry "False" and an empty domain. Copy
' assigns the three strings to a new instance, and Equals compares them in order.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CActiveDirectoryDomainInfo
        Private myIndex As String
        Private myEntry As String
        Private myActiveDirectoryDomain As String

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

        '*** メソッド *** 
        Public Sub New()
            Me.Index = "1"
            Me.Entry = "False"
            Me.ActiveDirectoryDomain = ""
        End Sub
        ''' <summary>
        ''' Strings are immutable, so assigning them leaves the copy sharing no mutable state with
        ''' the source.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfo
            Dim CopyTo As New CActiveDirectoryDomainInfo
            With CopyTo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return CopyTo
        End Function
        ''' <summary>
        ''' Ordinal, case-sensitive comparison of each field, stopping at the first difference; for
        ''' example, domains "CORP" and "corp" are not equal. objInfo and all three fields are
        ''' dereferenced, so none may be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            Dim objSrc As CActiveDirectoryDomainInfo = objInfo
            If Not Me.Index.Equals(objSrc.Index) Then
                Return False
            End If
            If Not Me.Entry.Equals(objSrc.Entry) Then
                Return False
            End If
            If Not Me.ActiveDirectoryDomain.Equals(objSrc.ActiveDirectoryDomain) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
