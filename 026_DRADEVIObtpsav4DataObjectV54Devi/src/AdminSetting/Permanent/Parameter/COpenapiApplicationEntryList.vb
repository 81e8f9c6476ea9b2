' Typed wrapper over CollectionBase holding COpenapiApplicationEntry objects, serialized under the
' XML type name OpenapiApplicationEntryList. Each member forwards to the base class's list and
' casts items back to the entry type on read. Copy builds a new list from per-entry copies, and
' Equals walks both lists in order using the entries' own Equals.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' COpenapiApplicationEntry情報クラス リスト
    ''' </summary>
    ''' <remarks>OpenpiApplicationEntryList</remarks>
    ''' <history>   2013/6/5    新規作成</history>
    <XmlType(TypeName:="OpenapiApplicationEntryList")> _
    Public Class COpenapiApplicationEntryList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>       2013/6/5        新規作成</history>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インデックス　プロパティ
        ''' </summary>
        ''' <history>   2013/6/5    新規作成</history>
        <XmlElement(ElementName:="OpenapiApplicationEntry")> _
        Default Public Property Item(ByVal index As Integer) As COpenapiApplicationEntry
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(list(index), COpenapiApplicationEntry)
            End Get
            Set(ByVal value As COpenapiApplicationEntry)
                list(index) = value
            End Set
        End Property


        ''' <summary>
        ''' オブジェクトをリストの末尾に追加します。
        ''' </summary>
        ''' <returns> 追加したオブジェクトのインデックス</returns>
        ''' <remarks></remarks>
        ''' <history>   2013/6/5    新規作成</history>
        Public Function Add(ByVal value As COpenapiApplicationEntry) As Integer
            ' Returns the zero-based position of the new item; for a list already holding three
            ' entries the result is 3.
            Return list.Add(value)
        End Function

        ''' <summary>
        ''' 指定したオブジェクトのインデックスを返します。
        ''' </summary>
        ''' <returns> 位置が見つかった場合はその位置のインデックス、見つからない場合は -1 を返します。</returns>
        ''' <remarks></remarks>
        ''' <history>   2013/6/5    新規作成</history>
        Public Function IndexOf(ByVal value As COpenapiApplicationEntry) As Integer
            ' Lookup goes through Object.Equals, which the entry class overloads but does not
            ' override, so only the very same instance is found; a separate entry with equal Index
            ' and Name gives -1.
            Return list.IndexOf(value)
        End Function

        ''' <summary>
        ''' リスト内の指定した位置に要素を挿入します。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>   2013/6/5    新規作成</history>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApplicationEntry)
            list.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リストから指定した要素への最初の一致を削除します。
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>   2013/6/5    新規作成</history>
        Public Sub Remove(ByVal value As COpenapiApplicationEntry)
            ' Removes only the first occurrence of that same instance; CollectionBase throws
            ' ArgumentException when the instance is not in the list.
            list.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定したオブジェクトがリストに格納されているかどうかを判断します。 
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>   2013/6/5    新規作成</history>
        Public Function Contains(ByVal value As COpenapiApplicationEntry) As Boolean
            ' Like IndexOf, this matches by instance, not by field values.
            Return list.Contains(value)
        End Function

#Region " Copy Equals "

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>情報クラスのコピーインスタンス</returns>
        ''' <remarks></remarks>
        ''' <history>   2013/6/5    新規作成</history>
        Public Function Copy() As COpenapiApplicationEntryList
            Dim objInfo As New COpenapiApplicationEntryList
            Dim idx As Integer

            '  Add elements to collection :
            For idx = 0 To Me.Count - 1
                ' Each entry is copied, so the new list shares no entry objects with this one; an
                ' empty list gives an empty copy.
                objInfo.Add(Me(idx).Copy)
            Next

            Copy = objInfo
            objInfo = Nothing

        End Function

        ''' <summary>
        ''' 同一性チェックメソッド
        ''' </summary>
        ''' <returns>True:同一　False:相違</returns>
        ''' <remarks></remarks>
        ''' <history>   2013/6/5    新規作成</history>
        Public Overloads Function Equals(ByVal objInfo As COpenapiApplicationEntryList) As Boolean
            Dim idx As Integer

            ' Unlike the entry class, a Nothing argument returns False here instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are never equal, and this check also keeps the loop below
            ' from indexing past the end of objInfo.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For idx = 0 To Me.Count - 1
                ' Order matters: entries A then B do not equal B then A. Two empty lists are equal
                ' because the loop does not run.
                If Not objInfo(idx).Equals(Me(idx)) Then
                    Return False
                End If
            Next

            Equals = True
        End Function

#End Region

    End Class
End Namespace
