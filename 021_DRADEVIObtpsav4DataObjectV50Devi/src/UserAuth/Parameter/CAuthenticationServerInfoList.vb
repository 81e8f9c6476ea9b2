' Typed list of authentication server info records built on CollectionBase and serialized under
' the name AuthenticationServerInfoList. The typed members forward to the inner List. Copy,
' Equals, IsError and IsEdited walk the elements by index and defer to each element's own method
' of the same name.
Option Explicit On
Option Strict On

Namespace UserAuth.Parameter
'------------------------------------------------------------------------------
' <summary>
' Server情報、Server情報一覧 データオブジェクトコレクション
' </summary>
'------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthenticationServerInfoList")> _
Public Class CAuthenticationServerInfoList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' インデクサー（１次元配列）
    ''' </summary>
    ''' <param name="index">０ベースのコレクションインデックス</param>
    ''' <value>要素のSet値</value>
    ''' <returns>要素のGet値</returns>
    Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
        Get
            ' Option Strict On requires the explicit CType here. An index outside 0 to Count-1
            ' raises ArgumentOutOfRangeException from the inner list.
            Return CType(List(index), CAuthenticationServerInfo)
        End Get

        Set(ByVal value As CAuthenticationServerInfo)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' 新規オブジェクト生成
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' オブジェクトに要素を追加するメソッド
    ''' </summary>
    ''' <param name="value">追加する要素</param>
    ''' <returns>最後に追加された要素のインデックス</returns>
    Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' オブジェクト内の要素のインデックスを取得するメソッド
    ''' </summary>
    ''' <param name="value">検索する要素</param>
    ''' <returns>返されたコレクション内の要素のインデックス</returns>
    Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
        ' The lookup goes through the inner list, which matches elements with Equals(Object)
        ' rather than with a typed Equals overload. IndexOf returns -1 when no element matches.
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' オブジェクトに要素を挿入するメソッド
    ''' </summary>
    ''' <param name="index">挿入位置の0ベースのインデックス</param>
    ''' <param name="value">挿入する要素</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' オブジェクトから要素を削除するメソッド
    ''' </summary>
    ''' <param name="value">削除する要素</param>
    Public Sub Remove(ByVal value As CAuthenticationServerInfo)
        ' CollectionBase raises ArgumentException when the value is not in the list, so the caller
        ' has to rule out absence first, for example with Contains.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' オブジェクトが指定要素を含んでいるかを確認するメソッド
    ''' </summary>
    ''' <param name="value">検索する要素</param>
    ''' <returns>含んでいる場合：true</returns>
    Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' オブジェクトのコピーメソッド
    ''' </summary>
    ''' <returns>コピーオブジェクト</returns>
    Public Function Copy() As CAuthenticationServerInfoList
        ' Builds a new list of element copies in the same order, so the result shares no elements
        ' with this list. A Nothing element makes its Copy call fail.
        Dim info As New CAuthenticationServerInfoList

        Dim loopIndex As Integer
        For loopIndex = 0 To (Me.Count - 1)
            info.Add(Me.Item(loopIndex).Copy)
        Next

        Return info
    End Function

    ''' <summary>
    ''' オブジェクトの比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
        ' Lists are equal only when their counts match and each pair at the same index is equal.
        ' The same records in a different order therefore compare as different, while two empty
        ' lists are equal.
        If (objInfo Is Nothing) Then
            Return False
        End If

        If (objInfo.Count <> Me.Count) Then
            Return False
        End If

        Dim recIndex As Integer
        For recIndex = 0 To (Me.Count - 1)
            If Not (objInfo.Item(recIndex).Equals(Me.Item(recIndex))) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' コレクション内にエラー対象がある場合=true
    ''' </summary>
    Public Function IsError() As Boolean
        Dim recIndex As Integer
        For recIndex = 0 To (Me.Count - 1)
            ' Stops at the first element that reports an error. An empty list returns False.
            If (Me.Item(recIndex).IsError) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' コレクション内に変更対象がある場合=true
    ''' </summary>
    Public Function IsEdited() As Boolean
        Dim recIndex As Integer
        For recIndex = 0 To (Me.Count - 1)
            ' Runs the same scan as IsError but for the edited state, returning True as soon as
            ' one element reports a change.
            If (Me.Item(recIndex).IsEdited) Then
                Return True
            End If
        Next

        Return False
    End Function


End Class
End Namespace
