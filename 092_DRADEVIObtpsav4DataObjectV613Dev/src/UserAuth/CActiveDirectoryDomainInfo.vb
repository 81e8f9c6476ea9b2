' Holds one Active Directory domain setting as three strings: an index, an entry flag stored as
' text, and the domain name, serialized under the XML type name ActiveDirectoryDomainInfo. The
' constructor sets the defaults, Copy builds a new instance with the same three values, and Equals
' compares the three in turn.
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Class CActiveDirectoryDomainInfo
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

#Region "Property"

        ''' <summary>ActiveDirectoryドメイン設定インデックス</summary>
        Private myIndex As String

        ''' <summary>ActiveDirectoryドメインエントリー</summary>
        Private myEntry As String

        ''' <summary>ActiveDirectoryドメイン設定</summary>
        Private myActiveDirectoryDomain As String

        ''' <summary>
        ''' ActiveDirectoryドメイン設定インデックスプロパティ
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' ActiveDirectoryドメインエントリープロパティ
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                ' Entry accepts any string; nothing in this class restricts it to "True" or
                ' "False".
                myEntry = Value
            End Set
        End Property
        ''' <summary>
        ''' ActiveDirectoryドメイン設定プロパティ
        ''' </summary>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' 初期化処理を行います。
        ''' </summary>
        Public Sub New()
            '初期値の設定

            'ActiveDirectoryドメイン設定インデックス
            myIndex = "1"

            'ActiveDirectoryドメインエントリー
            myEntry = "False"

            'ActiveDirectoryドメイン設定
            myActiveDirectoryDomain = ""
        End Sub

        ''' <summary>
        ''' 自クラスのコピーを返します。
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Creating the copy through New sets the defaults first. Every field is then
            ' overwritten, so the copy ends up matching this instance.
            Dim cln As New CActiveDirectoryDomainInfo

            With cln
                '変数設定
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With

            Return cln
        End Function

        ''' <summary>
        ''' 自クラスと比較を行います。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' objInfo must not be Nothing, and neither may this instance's fields, since
            ' String.Equals is called on them. The comparison is ordinal and case-sensitive, so an
            ' Entry of "false" differs from "False".
            With objInfo
                'Index
                If Me.Index.Equals(.Index) = False Then Return False
                'Entry
                If Me.Entry.Equals(.Entry) = False Then Return False
                'ActiveDirectoryDomain
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False

            End With

            ' Reached only when all three strings match.
            Return True
        End Function

#End Region

    End Class
End Namespace

