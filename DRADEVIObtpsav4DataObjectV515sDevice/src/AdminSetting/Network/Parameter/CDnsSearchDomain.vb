' Holds one DNS search domain entry as two strings, an index and a domain name, each starting as
' an empty string. The XmlType attribute puts it in the
' DataObjectV515s.Device.AdminSetting.Network.Parameter XML namespace. Copy builds a fresh
' instance with the same two values, and Equals compares them field by field; CDnsSearchDomainList
' uses both to copy and compare whole lists.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' ドメインインスタンス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDnsSearchDomain
        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' ドメイン名
        ''' </summary>
        ''' <remarks></remarks>
        Private myDomainName As String = ""

        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal value As String)
                myDomainName = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスコピーメソッド
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDnsSearchDomain
            ' Strings are immutable, so assigning them gives the copy values that stay independent
            ' when either instance is later changed.
            Dim objCopy As New CDnsSearchDomain()
            With objCopy
                .Index = Me.Index
                .DomainName = Me.DomainName

            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' インスタンス比較メソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDnsSearchDomain) As Boolean
            ' String.Equals compares ordinally and case-sensitively, so "Abc" and "abc" differ;
            ' objInfo must not be Nothing, because its members are read without a check.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.DomainName.Equals(.DomainName) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
