' Keeps an ordered, typed list of COperation entries on top of CollectionBase, so callers add,
' insert, remove and index entries without casting. Copy and Equals walk the list by position and
' call each element's own Copy and Equals, which makes the copy deep and the comparison sensitive
' to order. Two linear lookups return the first entry whose Type or Index string matches.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    '''Network/nIPP
    '''Parameterの定義(選択可能なオペレーションのList)
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class COperationList
        Inherits System.Collections.CollectionBase
#Region "Method"
        '-----------------------------------------------------------------------
        '機能: コンストラクタ
        '引数: なし
        '戻値: なし
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub New()
            MyBase.New()
        End Sub
        '-----------------------------------------------------------------------
        '機能: インデクサ
        '引数: index
        '戻値: COperation
        '備考: 
        '-----------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As COperation
            Get
                ' CType raises InvalidCastException if a non-COperation object was stored through
                ' the IList interface. An index outside 0 to Count - 1 raises
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), COperation)
            End Get
            Set(ByVal value As COperation)
                Me.List(index) = value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能: add 
        '引数: COperation
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Add(ByVal value As COperation) As Integer
            ' Returns the position the new entry took, which is Count - 1 after the add.
            ' Duplicates are accepted, and Nothing is rejected with ArgumentNullException by
            ' CollectionBase's default validation.
            Return Me.List.Add(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インデックス検索メソッド 
        '引数: COperation
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function IndexOf(ByVal value As COperation) As Integer
            ' Matches by reference, because COperation overloads Equals instead of overriding
            ' Equals(Object), so a content-equal copy gives -1. Remove and Contains match the same
            ' way.
            Return Me.List.IndexOf(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インサートメソッド
        '引数: COperation
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As COperation)
            Me.List.Insert(index, value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトの削除
        '引数: COperation
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Remove(ByVal value As COperation)
            Me.List.Remove(value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトが格納されているか確認 
        '引数: COperation
        '戻値: ture or false
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Contains(ByVal value As COperation) As Boolean
            Return Me.List.Contains(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: コピー 
        '引数: 
        '戻値: COperationList
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Copy() As COperationList
            Dim _cOperationList As New COperationList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is copied through COperation.Copy, so editing an entry of the
                ' result leaves this list's entries untouched.
                _cOperationList.Add(Me.Item(i).Copy)
            Next
            Return _cOperationList
        End Function
        '-----------------------------------------------------------------------
        '機能: クラスの内容が一致しているかを確認する、
        '引数: 一致している場合はTrue
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COperationList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Different counts end the check early. With equal counts, entries are compared
            ' position by position, so [PrintJob, CancelJob] against [CancelJob, PrintJob] is not
            ' equal.
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Content comparison goes through COperation.Equals, so two entries that differ
                ' only in the letter case of Enable make the lists unequal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能: "オペレーション"に一致する要素を返す 
        '引数: String
        '戻値: COperation
        '備考: 
        '-----------------------------------------------------------------------
        Public Function GetItemByType(ByVal _Type As String) As COperation
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Scans from position 0 and returns the first match, so if two entries share a
                ' Type the later one is never returned. Nothing means no entry matched.
                If Me.Item(i).Type = _Type Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function
        '-----------------------------------------------------------------------
        '機能: "インデックス番号"に一致する要素を返す 
        '引数: String
        '戻値: COperation
        '備考: 
        '-----------------------------------------------------------------------
        Public Function GetItemByIndex(ByVal _Index As String) As COperation
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Uses the same first-match scan as GetItemByType, but over the Index text, so "1"
                ' and "01" do not match.
                If Me.Item(i).Index = _Index Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function

#End Region
    End Class

End Namespace
