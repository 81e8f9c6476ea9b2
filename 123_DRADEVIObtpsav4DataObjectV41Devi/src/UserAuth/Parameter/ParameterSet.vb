' Holds Active Directory settings as small string-valued objects for XML serialization: a domain
' entry with an index and an entry flag, a list of such entries, a single domain name, and a
' reusable-time value. Each type has Copy, which builds a new instance with the same values, and
' Equals, which compares the values field by field. The list type applies both to every entry in
' index order.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType("ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo
        ''' <summary>
        ''' Every field starts as a non-Nothing string, which Equals needs because it calls Equals
        ''' on these fields directly.
        ''' </summary>
        Private myIndex As String = "1"
        ''' <summary>
        ''' Flag held as text, "False" by default.
        ''' </summary>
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
        ''' Strings are immutable, so assigning them gives a copy unaffected by later changes to
        ''' this instance.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfo
            Dim cpy As New CActiveDirectoryDomainInfo
            With cpy
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return cpy
        End Function

        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, so "False" and "false" differ; objInfo must
        ''' not be Nothing, because With dereferences it.
        ''' </summary>
        Public Function [Equals](ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    <System.Xml.Serialization.XmlType("ActiveDirectoryDomainInfoList")> _
    Public Class CActiveDirectoryDomainInfoList : Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal Index As Integer) As CActiveDirectoryDomainInfo
            Get
                Return DirectCast(Me.List(Index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfo)
                Me.List(Index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            List.Insert(Index, value)
        End Sub

        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each entry is copied, so the new list holds separate instances with the same values.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            Dim copyobject As CActiveDirectoryDomainInfoList
            copyobject = New CActiveDirectoryDomainInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                copyobject.Add(Me.Item(i).Copy())
            Next
            Return copyobject
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares the entries at each index;
        ''' equal entries in another order make the lists unequal.
        ''' </summary>
        Public Function [Equals](ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class


    <System.Xml.Serialization.XmlType("ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo
        Private myActiveDirectoryDomain As String = ""

        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        Public Function Copy() As CActiveDirectoryInfo
            Dim cpy As New CActiveDirectoryInfo
            With cpy
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return cpy
        End Function

        Public Function [Equals](ByVal objInfo As CActiveDirectoryInfo) As Boolean
            With objInfo
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class


    <System.Xml.Serialization.XmlType("ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket
        Private myReusableTime As String = ""

        Public Property ReusableTime() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal Value As String)
                myReusableTime = Value
            End Set
        End Property

        Public Function Copy() As CActiveDirectoryTicket
            Dim cpy As New CActiveDirectoryTicket
            With cpy
                .ReusableTime = ReusableTime
            End With
            Return cpy
        End Function

        Public Function [Equals](ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With objInfo
                If Not ReusableTime.Equals(.ReusableTime) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
