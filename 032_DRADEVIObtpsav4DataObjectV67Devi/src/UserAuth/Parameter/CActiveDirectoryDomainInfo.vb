' Holds one Active Directory domain entry as three text values (index, entry flag and domain
' name), serialized under the XML type name ActiveDirectoryDomainInfo. A new instance starts at
' index 1, with the entry flag as the text False and an empty domain. Copy duplicates the three
' strings into a new instance, and Equals compares them one by one.
Imports System.Xml.Serialization


Namespace UserAuth.Parameter


    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo
#Region "Private Property"
        Private myIndex As String
        Private myEntry As String
        Private myActiveDirectoryDomain As String
#End Region

#Region "Public Property"
        ''' <summary>
        '''  \UserAuth\V1_1\AuthUserSetting.xsd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' \UserAuth\V1_1\AuthUserSetting.xsd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' \UserAuth\V1_1\AuthUserSetting.xsd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Values are kept as text, so the entry flag is the string False rather than a Boolean,
        ''' and the XML holds these same strings.
        ''' </summary>
        Public Sub New()
            myIndex = "1"
            myEntry = "False"
            myActiveDirectoryDomain = ""
        End Sub
#End Region

#Region "Public Method"
        ''' <summary>
        ''' create a clone
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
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
        ''' function comparing each property
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            With objInfo
                ' Ordinal, case-sensitive string comparison, so the Entry values False and false
                ' differ; all three values must match for True.
                If Me.Index.Equals(.Index) = False _
                OrElse Me.Entry.Equals(.Entry) = False _
                OrElse Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False _
                Then
                    Return False
                End If
                Return True
            End With
        End Function
#End Region

    End Class

End Namespace
