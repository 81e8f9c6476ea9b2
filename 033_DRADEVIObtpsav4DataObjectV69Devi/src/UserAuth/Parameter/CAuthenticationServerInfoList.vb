' A typed wrapper over CollectionBase that holds CAuthenticationServerInfo entries in order and
' serializes under the name AuthenticationServerInfoList. Copy and Equals work element by element
' through each entry's own Copy and Equals. IsError and IsEdited report whether any entry carries
' the matching edit state.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>CAuthenticationServerInfoのリストを管理するクラスです。</summary>
    <XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

        ''' <summary>デフォルトのインデックスアクセス</summary>
        ''' <param name="index">取得する位置</param>
        ''' <value>CAuthenticationServerInfoオブジェクト</value>
        ''' <returns>インデックスに合致するCAuthenticationServerInfoオブジェクト</returns>
        ''' <remarks>インデックスアクセスでCAuthenticationServerInfoにアクセスします。</remarks>
        Public Default Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' The stored object is returned through the untyped inner list and converted to
                ' the entry type on return.
                Return Me.List(index)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>CAuthenticationServerInfoを追加します。</summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>リストの末尾に追加されたオブジェクトのインデックスを返す</returns>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>指定されたオブジェクトを検索し、このオブジェクトの初めて検出された位置を返します。</summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合は、リスト内にあるオブジェクトの位置。それ以外の場合は -1</returns>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' The inner list matches with Object.Equals, which the entries' Overloads Equals does
            ' not override. IndexOf, Contains and Remove therefore match by reference, not by
            ' content.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>リスト内の指定したインデックス位置に、オブジェクトを挿入します。</summary>
        ''' <param name="index">挿入するインデックス位置。例えば、0 を指定すると、リストの先頭に項目が挿入されます。</param>
        ''' <param name="value">挿入するオブジェクト。</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>特定オブジェクトの最初に出現する項目を、リストから削除します。</summary>
        ''' <param name="value">削除するオブジェクト。</param>
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>オブジェクトがリスト先の要素であるかどうかを判断します。</summary>
        ''' <param name="value">検索するオブジェクト。</param>
        ''' <returns>オブジェクトがリスト内に存在する場合は true。それ以外の場合は false</returns>
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As CAuthenticationServerInfoList
            Dim objNew As New CAuthenticationServerInfoList

            For cnt As Integer = 0 To Me.Count - 1
                ' Each entry is cloned, so the new list shares no entry objects with this one.
                objNew.Add(Me.Item(cnt).Copy())
            Next

            Return objNew
        End Function

        ''' <summary>オブジェクトの内容が等しいか判別します。</summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>true:等しい false:異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            ' A Nothing argument counts as unequal rather than raising an error.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For cnt As Integer = 0 To Me.Count - 1
                ' The comparison depends on order, so the same entries in a different order are
                ' unequal; entry equality also ignores EditFlag.
                If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>エラーのあるRow行があるか判別します。</summary>
        ''' <returns>エラーあり：True、無：False</returns>
        Public Function IsError() As Boolean
            ' An empty list returns False, and the loop stops at the first entry in error.
            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).IsError Then Return True
            Next

            Return False
        End Function

        ''' <summary>変更・追加のあるRow行があるか判別します。</summary>
        ''' <returns>変更・追加あり：True、無：False</returns>
        Public Function IsEdited() As Boolean
            ' Deleted entries count too, since the entry's IsEdited includes them.
            For cnt As Integer = 0 To Me.Count - 1
                If Me.Item(cnt).IsEdited Then Return True
            Next

            Return False
        End Function

    End Class


End Namespace
