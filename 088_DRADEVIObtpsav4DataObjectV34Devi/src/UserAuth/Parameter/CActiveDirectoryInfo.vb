' Holds the shared Active Directory domain name as one text field, empty by default. Copy returns
' a new object with the same text, and Equals compares that text.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Active Directory共通設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo

        ' ドメイン名
        Dim myActiveDirectoryDomain As String = ""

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
        Public Function Copy() As CActiveDirectoryInfo
            Dim objInfo As New CActiveDirectoryInfo
            With objInfo
                ' Strings are immutable, so sharing the text still gives an independent copy.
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
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the comparison is ordinal and case-sensitive, so
                ' two names that differ only in letter case count as different.
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
