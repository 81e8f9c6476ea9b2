' Holds one Active Directory domain entry as three strings: a position index, an entry flag kept
' as text, and the domain name. Copy builds a new instance carrying the same three values. Equals
' compares the three values of two instances. The XmlType attribute fixes the XML element name as
' ActiveDirectoryDomainInfo.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth.Parameter
    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo
        ''' <summary>
        ''' The defaults give a fresh entry index "1", an entry flag of "False" and an empty domain
        ''' name.
        ''' </summary>
        Private myIndex As String = "1"
        Private myEntry As String = "False"
        Private myActiveDirectoryDomain As String = ""

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' Each string is assigned to the new object through its property, so the copy and the
        ''' source hold the same text values.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfo
            Dim objInfo As New CActiveDirectoryDomainInfo()
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' String.Equals(String) compares ordinally and is case-sensitive. objInfo must not be
        ''' Nothing, because With dereferences it. A property set to Nothing on Me would throw when
        ''' Equals is called on it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
