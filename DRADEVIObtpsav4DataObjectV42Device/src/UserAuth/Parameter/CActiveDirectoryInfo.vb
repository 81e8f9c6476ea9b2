' Holds a single Active Directory domain name as a string, with a Copy that assigns it to a new
' instance and an Equals that compares it ordinally.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Active Directory Setting for Smartfit
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo
#Region " Public Property "

        Private myActiveDirectoryDomain As String
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts as an empty string, not Nothing, so Equals can call
            ' ActiveDirectoryDomain.Equals without a null check.
            myActiveDirectoryDomain = ""
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CActiveDirectoryInfo</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryInfo
            Dim objInfo As New CActiveDirectoryInfo
            With objInfo
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' モデル等価比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価 False:非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            With objInfo
                ' A case-sensitive, ordinal comparison of the domain text. objInfo must not be
                ' Nothing.
                If ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
