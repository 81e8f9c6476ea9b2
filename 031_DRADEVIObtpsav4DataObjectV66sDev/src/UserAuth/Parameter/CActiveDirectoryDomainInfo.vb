' Holds one Active Directory domain entry as three string properties, which XML serialization maps
' under the type name ActiveDirectoryDomainInfo. Copy returns a new instance carrying the same
' three strings, and Equals compares them one at a time.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' ActiveDirectory domain information class
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

#Region " Value "

        ''' <summary>
        ''' The index and entry flag are stored as text rather than typed values, so they serialize
        ''' as plain strings. A new instance starts with Index "1", Entry "False" and an empty
        ''' domain.
        ''' </summary>
        Private myIndex As String = "1"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property


        Private myEntry As String = "False"

        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property


        Private myActiveDirectoryDomain As String = ""

        Public Property ActiveDirectoryDomain() As String
            Get
                Return Me.myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryDomain = Value
            End Set
        End Property

#End Region

#Region " Copy "

        Public Function Copy() As CActiveDirectoryDomainInfo
            ' The new object starts from its own defaults, and all three defaults are then
            ' overwritten, so nothing from the initializers survives in the copy.
            Dim obj As New CActiveDirectoryDomainInfo
            With obj
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return obj
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' This is an ordinal, case-sensitive comparison that returns False at the first differing
        ''' field. objInfo must not be Nothing, because its properties are read without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False

                If Not Me.Entry.Equals(.Entry) Then Return False

                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
