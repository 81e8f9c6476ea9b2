Namespace UserAuth.Parameter
    ''' --- CActiveDirectoryDomainInfo ---------------------------------------------------
    ''' <summary>
    '''     ActiveDirectory domain information per user</summary>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute("ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

#Region " Var Def "
#Region " member Var "

        ''' <summary>
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' </summary>
        Private myEntry As String
        ''' <summary>
        ''' </summary>
        Private myActiveDirectoryDomain As String

#End Region
#End Region

#Region " Public Properties "

        ''' <summary>
        ''' Address book index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Entry flg</summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Active Directory domain user specifies</summary>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Constructor</summary>
        Public Sub New()
            ' Entry is kept as the text "True" or "False" rather than a Boolean. A new record
            ' starts at index "1", not entered, with an empty domain.
            myIndex = "1"
            myEntry = "False"
            myActiveDirectoryDomain = ""
        End Sub

#End Region

#Region " Public Method "

        ''' <summary>
        ''' Duplicate data</summary>
        ''' <returns>The result (Duplicated data)</returns>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Strings are immutable, so copying the references gives a duplicate that no later
            ' change to this record can affect.
            Dim Info As New CActiveDirectoryDomainInfo
            With Info
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With
            Return Info
        End Function

        ''' <summary>
        ''' Compare two CActiveDirectoryDomainInfo objects</summary>
        ''' <param name="objInfo">CActiveDirectoryDomainInfo Object need to compare</param>
        ''' <returns>
        ''' True: two CActiveDirectoryDomainInfo objects is equals
        ''' False: two CActiveDirectoryDomainInfo objects is not equals</returns>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' All three fields are compared with String.Equals, which is ordinal and
            ' case-sensitive. The fields of this instance are dereferenced, so none of them may be
            ' Nothing. objInfo must not be Nothing either.
            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.Entry.Equals(.Entry)) Then Return False
                If Not (Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain)) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
