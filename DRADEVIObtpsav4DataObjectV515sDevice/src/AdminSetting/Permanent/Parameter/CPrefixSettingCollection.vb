' Keeps an ordered, XML-serializable list of prefix entries over CollectionBase and reports on
' them as a whole. Typed accessors pass straight to the inner list. Copy builds a new list from
' each entry's Copy, and Equals compares position by position through the entry's own comparison.
' IsError and IsEdited return True as soon as any entry does. With Option Strict On, values read
' from the untyped inner list must be cast explicitly.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 暗号化文書用パスワードプレフィクスの設定：List
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PrefixInfoList")> _
    Public Class CPrefixSettingCollection
        Inherits CollectionBase
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region
#Region "Properties"
        ''' <summary>
        ''' インデクサの定義
        ''' </summary>
        ''' <param name="index">設定したい要素番号</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CPrefixSetting
            Get
                ' List.Item returns Object and Option Strict On forbids the implicit narrowing,
                ' hence the CType. An index outside 0 to Count - 1 raises
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CPrefixSetting)
            End Get
            Set(ByVal Value As CPrefixSetting)
                List.Item(index) = Value
            End Set
        End Property
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' 追加メソッド
        ''' </summary>
        ''' <param name="value">List終端に追加したいオブジェクト</param>
        ''' <returns>設定に成功した場合のList内要素番号</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CPrefixSetting) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' indexOfメソッド
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合はList内要素番号。見つからない場合-1。</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CPrefixSetting) As Integer
            ' IndexOf, Remove and Contains search with Object.Equals, which CPrefixSetting does
            ' not override, so only the same instance matches and an entry copied from it is not
            ' found.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' InsertMeThodメソッド
        ''' </summary>
        ''' <param name="index">要素の挿入先の要素番号</param>
        ''' <param name="value">挿入したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrefixSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        ''' <param name="value">削除したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CPrefixSetting)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合はTrue。見つからない場合False。</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CPrefixSetting) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピー内容</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrefixSettingCollection
            ' Each entry's Copy keeps its EditFlag, so the new list reports the same IsError and
            ' IsEdited results; every element must be non-Nothing.
            Dim objInfos As CPrefixSettingCollection = New CPrefixSettingCollection
            Dim i As Integer
            For i = 0 To Count - 1
                objInfos.Add(Me.Item(i).Copy)
            Next
            Return objInfos
        End Function
        ''' <summary>
        ''' 同値判定
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrefixSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different length are unequal before any element is looked at, and two empty
            ' lists are equal.
            If objInfo.Count <> Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Count - 1
                ' Uses the entry's comparison, which ignores EditFlag, so two lists whose entries
                ' differ only in edit state are equal. Order matters, so the same entries in
                ' another order are not.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' エラー中を返す
        ''' </summary>
        ''' <returns>エラー判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first entry in error, and an empty list returns False.
            Dim i As Integer
            For i = 0 To Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' 編集中を返す
        ''' </summary>
        ''' <returns>編集判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Returns True as soon as one entry is Modified, Appended or Deleted. For example,
            ' three entries flagged NotRegistered, Modified and OnError give True at the second.
            ' An empty list returns False.
            Dim i As Integer
            For i = 0 To Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region
    End Class

End Namespace
