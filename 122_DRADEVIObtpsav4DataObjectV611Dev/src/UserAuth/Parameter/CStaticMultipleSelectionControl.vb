' Describes a multiple-choice control: the chosen values as an ordered string list, a list type
' name, and the selection list on offer. Copy copies the value list entry by entry and passes
' SelectionList through its own Copy. Equals compares the three parts in order and stops at the
' first difference. CStaticMultipleValueList is the CollectionBase-backed string list that holds
' the chosen values.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
	''' <summary>
	''' 複数の選択肢から複数選択
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
	Public Class CStaticMultipleSelectionControl
		''' <summary>設定値</summary>
        Private myValueList As CStaticMultipleValueList
		''' <summary>選択肢のタイプ CStaticMultiListHaveID、CStaticMultiList、</summary>
        Private myListType As String
		''' <summary>選択リストのタイトル</summary>
        Private mySelectionList As CSelectionList

        ''' <summary>設定値</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValueList() As CStaticMultipleValueList
            Get
                ' The chosen values are kept in order, and Equals compares them position by
                ' position, so the same values in a different order do not match.
                Return myValueList
            End Get
            Set(ByVal Value As CStaticMultipleValueList)
                myValueList = Value
            End Set
        End Property

        ''' <summary>選択肢のタイプ CStaticMultiListHaveID、CStaticMultiList、</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        ''' <summary>選択リストのタイトル</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal Value As CSelectionList)
                mySelectionList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both lists start as new empty instances, so Copy and Equals can call into them on a
            ' fresh control.
            myValueList = New CStaticMultipleValueList
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStaticMultipleSelectionControl
            Dim result As New CStaticMultipleSelectionControl
            With result
                ' The value list becomes a new list holding the same strings, so adding to the
                ' copy leaves this control's list unchanged.
                .ValueList = Me.ValueList.Copy
                .ListType = Me.ListType
                .SelectionList = Me.SelectionList.Copy
            End With
            Return result
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleSelectionControl) As Boolean
            With objInfo
                ' objInfo must not be Nothing. A Nothing ValueList on the other side makes
                ' CStaticMultipleValueList.Equals return False instead of throwing.
                If (Not Me.ValueList.Equals(.ValueList)) Then Return False
                If (Not Me.ListType.Equals(.ListType)) Then Return False
                If (Not Me.SelectionList.Equals(.SelectionList)) Then Return False
            End With
            Return True
        End Function

    End Class

	''' <summary>
    ''' 選択値 格納コレクション(string版)
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleValueList : Inherits CollectionBase
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>格納する値</value>
        ''' <returns>取得する値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' CStr converts whatever is stored; the typed methods add only strings.
                Return CStr(MyBase.List(index))
            End Get
            Set(ByVal Value As String)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As String) As Integer
            ' Add returns the index of the new value, and CollectionBase validation rejects
            ' Nothing with ArgumentNullException.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value">検索対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As String) As Integer
            ' String overrides Object.Equals, so IndexOf, Contains and Remove match by text value,
            ' ordinally and case-sensitively.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">挿入対象</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value">削除対象</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As String)
            ' Removing text that is not present throws ArgumentException; when a value appears
            ' more than once, only the first match is removed.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value">対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As String) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピー生成物</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStaticMultipleValueList
            Dim result As New CStaticMultipleValueList
            For i As Integer = 0 To Me.Count - 1
                ' The same string references are added, which is enough because strings are
                ' immutable.
                result.Add(Me.Item(i))
            Next
            Return result
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:同一データ/False以外:同一データでない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleValueList) As Boolean
            If (objInfo Is Nothing) Then Return False
            If (Not objInfo.Count = Me.Count) Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' For example, {"A","B"} against {"B","A"} fails at the first position even though
                ' both lists hold the same values.
                If (Not objInfo.Item(i).Equals(Item(i))) Then Return False
            Next

            Return True
        End Function
    End Class
End Namespace
