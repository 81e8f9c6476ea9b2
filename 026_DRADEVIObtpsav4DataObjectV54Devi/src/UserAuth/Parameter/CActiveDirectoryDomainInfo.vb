' Stores one Active Directory domain slot as three strings (a list index, an entry flag and a
' domain name) and provides a CollectionBase list of such slots. Both types carry Serializable and
' XmlType, so they can round-trip through binary and XML serialization. The slot copies and
' compares itself field by field. The list's Copy and Equals are built on those two methods, which
' gives a deep copy and an in-order, element-by-element comparison. Every string field must be
' non-Nothing on the object whose Equals runs, because each comparison calls String.Equals on that
' field.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    '''	Active Directoryの情報を格納するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Serializable()> _
    <XmlType("ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

        ''' <summary>
        ''' A fresh slot gets index "1", entry "False" and an empty domain, so all three fields are
        ''' set and Equals can run on it at once.
        ''' </summary>
        Public Sub New()
            myIndex = "1"
            myEntry = "False"
            myActiveDirectoryDomain = ""
        End Sub

#Region " PROPERTY "

        ''' <summary>
        ''' The index is kept as text and compared as text, so "1" and "01" are different indexes to
        ''' Equals.
        ''' </summary>
        Private myIndex As String

        ''' <summary>リストのインデックス</summary>
        ''' <value>文字列で表したリストのインデックス</value>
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
        ''' This value is compared with ordinal String.Equals, so "False" and "false" count as
        ''' different values.
        ''' </summary>
        Private myEntry As String

        ''' <summary>認証ソフト設定</summary>
        ''' <value>'Ture'/'False'の文字列型</value>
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
        ''' The setter stores whatever it receives, and no length is checked here.
        ''' </summary>
        Private myActiveDirectoryDomain As String

        ''' <summary>Active Directoryのドメイン情報</summary>
        ''' <value>ドメイン名（システムでの最大長さ：50文字。文字列型)</value>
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

#Region " Method "
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>CActiveDirectoryDomainInfoオブジェクト</returns>
        ''' <remarks>
        '''	コピーを作成する
        ''' </remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Builds a new slot and copies the three string references; strings cannot be changed
            ' in place, so the copy is independent of this object.
            Dim objInfo As New CActiveDirectoryDomainInfo()
            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        ''' <param name="objInfo">CActiveDirectoryDomainInfoオブジェクト</param>
        ''' <returns>True:等しい　Flase:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' Checks Index, then Entry, then the domain, and returns False at the first
            ' difference; a Nothing argument throws when .Index is read.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If

            End With
            ' Reached only when all three strings match exactly, character for character.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' CActiveDirectoryDomainInfoオブジェクトを配列で格納できるコレクションです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Serializable()> _
    <XmlType("ActiveDirectoryDomainInfoList")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase

#Region " Code "

        ''' <summary>
        ''' インデックスの位置の要素を取得または設定します。
        ''' </summary>
        Default Public Property [Item](ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                ' CType throws InvalidCastException if the slot holds an object of another type; a
                ' Nothing slot comes back as Nothing.
                Return CType(Me.List(index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 指定された要素をコレクションの末尾に追加します。
        ''' </summary>
        ''' <param name="value">コレクションの末尾に加えるオブジェクト。
        ''' </param>
        ''' <returns>コレクション内に要素が挿入されたインデックス。
        ''' </returns>
        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' Returns the zero-based position of the new element, which equals Count before the
            ' call.
            Return Me.List.Add(value)

        End Function

        ''' <summary>
        ''' 指定された要素のコレクション内でのインデックスを返します。
        ''' </summary>
        ''' <param name="value">インデックスを探し出すオブジェクト。
        ''' </param>
        ''' <returns>既存の場合は0から始まるインデックス。存在しない場合は-1。
        ''' </returns>
        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer

            ' The slot type overloads Equals instead of overriding Equals(Object), so IndexOf,
            ' Contains and Remove find the same instance only, not another slot with equal fields.
            Return Me.List.IndexOf(value)

        End Function

        ''' <summary>
        ''' 指定された要素をコレクションの指定されたインデックス位置に挿入します。
        ''' </summary>
        ''' <param name="index">挿入の基準となる0から始まるインデックス。
        ''' </param>
        ''' <param name="value">挿入するオブジェクト。
        ''' </param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)

            ' index may run from 0 to Count, where Count means append; a value outside that range
            ' throws ArgumentOutOfRangeException from the base list.
            Me.List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' コレクションから最初に検出される特定のオブジェクトを削除します。
        ''' </summary>
        ''' <param name="value">コレクションから削除するオブジェクト。
        ''' </param>
        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)

            ' The base list throws ArgumentException when the value is not in the list.
            Me.List.Remove(value)

        End Sub

        ''' <summary>
        ''' 要素がコレクション内に存在するかどうかを判断します。
        ''' </summary>
        ''' <param name="value">コレクション内で検索するオブジェクト。
        ''' </param>
        ''' <returns>オブジェクトが存在する場合はtrue。存在しない場合はfalse。
        ''' </returns>
        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean

            Return Me.List.Contains(value)

        End Function

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            '自分を複製する
            Dim objInfo As New CActiveDirectoryDomainInfoList
            ' Each element goes through its own Copy, so editing a slot in the result leaves this
            ' list untouched; an empty list yields an empty copy.
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next

            '複製したオブジェクトを返す
            Return objInfo

        End Function

        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象Object</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            ' A Nothing list is reported as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lengths are compared first, so a 2-slot list against a 3-slot list returns False
            ' without reading any element.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Pairs are compared by position, so the same slots in another order are unequal, and
            ' a Nothing element on either side throws.
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            ' Two empty lists compare equal.
            Return True
        End Function

#End Region

    End Class

End Namespace
