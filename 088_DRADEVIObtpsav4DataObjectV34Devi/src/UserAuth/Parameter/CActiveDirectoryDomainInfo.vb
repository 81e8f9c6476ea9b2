' Holds one Active Directory domain entry as three text fields: a number, an entry setting and the
' domain name, defaulting to "1", "False" and empty text. Copy returns a new object with the same
' three strings, and Equals compares them one by one.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Active Directoryドメイン情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

        ' 番号
        Dim myIndex As String = "1"
        ' エントリー設定
        Dim myEntry As String = "False"
        ' ドメイン名
        Dim myActiveDirectoryDomain As String = ""

        ''' <summary>
        ''' インデックスを取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                ' Held as text, so callers that need a number must convert it themselves.
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' エントリー設定を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                ' Also text; the default "False" is a string, not a Boolean.
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' ドメイン名を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 複製を作成する．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Strings are immutable, so copying the references gives a copy whose fields change
            ' independently of this one.
            Dim objInfo As New CActiveDirectoryDomainInfo
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Each field is compared with String.Equals, which is
                ' ordinal and case-sensitive, so "False" and "false" differ.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
