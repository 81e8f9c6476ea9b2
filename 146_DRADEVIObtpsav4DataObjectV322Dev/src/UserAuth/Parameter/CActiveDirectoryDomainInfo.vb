' Describes Active Directory domain entries for XML serialization, with one
' CActiveDirectoryDomainInfo per entry gathered in a CActiveDirectoryDomainInfoList. Each entry
' keeps its index, entry flag and domain name as strings. Both classes offer Copy for a deep
' duplicate and an Equals overload that compares field by field or element by element. The list
' wraps CollectionBase with typed accessors so that its elements are CActiveDirectoryDomainInfo.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Active Directoryドメインクラスです
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

#Region "public property"
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>Entry</summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>ドメイン名</summary>
        Public Property [ActiveDirectoryDomain]() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

#End Region

#Region "private property"
        ''' <summary>
        ''' Index and Entry are kept as text. A new entry starts with index "1", Entry "False" and
        ''' an empty domain name, so Equals always has string instances to call on.
        ''' </summary>
        Private myIndex As String = "1"
        Private myEntry As String = "False"
        Private myActiveDirectoryDomain As String = ""

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' 初期化
            MyBase.New()
        End Sub

#End Region

#Region "public Method"
        ''' <summary>
        ''' クラス内のコピーメソッド
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CActiveDirectoryDomainInfo
            '// コピー生成
            Dim objInfo As New CActiveDirectoryDomainInfo
            '// コピー
            With objInfo
                ' All three fields are strings, so plain assignment gives a copy that shares
                ' nothing mutable with this instance.
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return (objInfo)
        End Function

        ''' <summary>
        ''' クラス内の比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            '// 比較
            With objInfo
                ' String.Equals compares ordinally and case-sensitively, so the domains "Corp" and
                ' "corp" differ; the first mismatch ends the check.
                If Not Index.Equals(.Index) Then
                    Return (False)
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
#End Region

    End Class

    ''' <summary>
    ''' Active Directoryドメインコレクションクラスです
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
        Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Property"

        ''' <summary>
        ''' 要素を返します
        ''' </summary>
        Default Public Property Item(ByVal Index As Integer) As CActiveDirectoryDomainInfo
            Get
                ' The cast expects a CActiveDirectoryDomainInfo; the typed Add, Insert and this
                ' setter accept only that type.
                Return CType(Me.List(Index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal value As CActiveDirectoryDomainInfo)
                Me.List(Index) = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' 要素を追加します
        ''' </summary>
        ''' <param name="value">追加要素</param>
        ''' <returns>インデックス位置</returns>
        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' 指定された要素のインデックス位置を返します
        ''' </summary>
        ''' <param name="value">対象要素</param>
        ''' <returns>インデックス位置、失敗したときは -1</returns>
        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素を挿入します
        ''' </summary>
        ''' <param name="index">this[index]に追加され、現在の位置にある要素および以降の要素は1つずつ後方に移動します。</param>
        ''' <param name="value">追加要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除します
        ''' </summary>
        ''' <param name="value">削除対象</param>
        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された要素が格納されているかを調べます
        ''' </summary>
        ''' <param name="value">対象要素</param>
        ''' <returns>TRUEのとき含んでいる</returns>
        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' クラス内の複製メソッド
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            '// コピー生成
            Dim objInfo As New CActiveDirectoryDomainInfoList
            '// 要素をコピー
            For Index As Integer = 0 To Count - 1
                ' Each entry is copied through its own Copy, so changes to the new list's entries
                ' do not reach this one.
                objInfo.Add(Me.Item(Index).Copy)
            Next
            Return (objInfo)
        End Function

        ''' <summary>
        ''' クラス内の比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            '// 非ナル判定
            If objInfo Is Nothing Then
                ' A Nothing argument is treated as unequal rather than raising an error.
                Return (False)
            End If
            With objInfo
                '// 個数判定 →一致しないなら比較不能
                If .Count <> Me.Count Then
                    ' Different counts end the comparison at once.
                    Return (False)
                End If

                '// 同一インデックス要素の比較
                For Index As Integer = 0 To Count - 1
                    ' Entries are compared by position, so the same domains in another order make
                    ' the lists unequal; two empty lists are equal.
                    If Not .Item(Index).Equals(Me.Item(Index)) Then
                        Return (False)
                    End If
                Next
            End With
            Return (True)
        End Function

#End Region
    End Class
End Namespace
