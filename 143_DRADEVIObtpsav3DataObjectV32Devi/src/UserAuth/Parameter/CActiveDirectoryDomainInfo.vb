' Holds one Active Directory domain entry as three strings: an index, an entry flag kept as text
' and the domain name. Copy duplicates the three values into a new object and Equals compares them
' one by one.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
<XmlType(Namespace:="DataObjectV32.Device.UserAuth.Parameter")> _
Public Class CActiveDirectoryDomainInfo

#Region "Private Value "
    Private myIndex As String
    Private myEntry As String
    Private myActiveDirectoryDomain As String
#End Region

#Region " Public Value "
    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal value As String)
            Me.myIndex = value
        End Set
    End Property
    Public Property Entry() As String
        Get
            Return Me.myEntry
        End Get
        Set(ByVal value As String)
            Me.myEntry = value
        End Set
    End Property
    Public Property ActiveDirectoryDomain() As String
        Get
            Return Me.myActiveDirectoryDomain
        End Get
        Set(ByVal value As String)
            Me.myActiveDirectoryDomain = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' New entries start with Index "1", Entry "False" and an empty domain, so Equals on a fresh
    ''' object does not meet Nothing.
    ''' </summary>
    Public Sub New()
        myIndex = "1"
        myEntry = "False"
        myActiveDirectoryDomain = ""
    End Sub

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
    ''' Comparison is ordinal and case-sensitive; a Nothing argument, or a Nothing field on this
    ''' object, raises NullReferenceException. The overload does not override Object.Equals, so list
    ''' searches use reference identity.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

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
End Namespace
