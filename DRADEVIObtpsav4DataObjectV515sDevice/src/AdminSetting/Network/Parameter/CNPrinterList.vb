' Keeps an ordered, typed collection of CNPrinter entries on top of CollectionBase, with casting
' accessors for adding, inserting, looking up and removing entries. Copy and Equals work element
' by element and rely on CNPrinter's own Copy and Equals. GetItemByIndex finds an entry by the
' value of its Index property, which is separate from the entry's position in the list.
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/NPrinter 
    '''Parameterの定義(NPrinter 
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CNPrinterList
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
        '戻値: CNPrinter
        '備考: 
        '-----------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CNPrinter
            Get
                ' The stored object is cast back to CNPrinter. An index outside 0 to Count - 1
                ' raises ArgumentOutOfRangeException from the underlying list.
                Return CType(Me.List(index), CNPrinter)
            End Get
            Set(ByVal value As CNPrinter)
                Me.List(index) = value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能: add 
        '引数: CNPrinter
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Add(ByVal value As CNPrinter) As Integer
            ' Add appends, so the returned position equals the Count before the call: adding to a
            ' list of three entries returns 3.
            Return Me.List.Add(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インデックス検索メソッド 
        '引数: CNPrinter
        '戻値: index
        '備考: 
        '-----------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CNPrinter) As Integer
            ' Gives -1 when no stored entry matches.
            Return Me.List.IndexOf(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: インサートメソッド
        '引数: CNPrinter
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CNPrinter)
            ' An index from 0 to Count is accepted. Inserting at Count appends, and any entries at
            ' or after the given position move up by one.
            Me.List.Insert(index, value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトの削除
        '引数: CNPrinter
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Sub Remove(ByVal value As CNPrinter)
            Me.List.Remove(value)
        End Sub
        '-----------------------------------------------------------------------
        '機能: 指定したオブジェクトが格納されているか確認 
        '引数: CNPrinter
        '戻値: ture or false
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Contains(ByVal value As CNPrinter) As Boolean
            Return Me.List.Contains(value)
        End Function
        '-----------------------------------------------------------------------
        '機能: コピー 
        '引数: 
        '戻値: CNPrinterList
        '備考: 
        '-----------------------------------------------------------------------
        Public Function Copy() As CNPrinterList
            Dim _cNPrinterList As New CNPrinterList
            Dim i As Integer
            ' Each entry is duplicated through its own Copy and added in the same order, so the
            ' copy keeps this list's positions. An empty list gives an empty copy.
            For i = 0 To Me.Count - 1
                _cNPrinterList.Add(Me.Item(i).Copy)
            Next
            Return _cNPrinterList
        End Function
        '-----------------------------------------------------------------------
        '機能: クラスの内容が一致しているかを確認する、
        '引数: 一致している場合はTrue
        '戻値: 
        '備考: 
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CNPrinterList) As Boolean
            ' A Nothing argument or a different Count ends the check early. Otherwise entries are
            ' compared pair by pair at equal positions, so [A, B] against [B, A] is False unless A
            ' and B match each other.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能: "インデックス番号"に一致する要素を返す 
        '引数: String
        '戻値: CNPrinter
        '備考: 
        '-----------------------------------------------------------------------
        Public Function GetItemByIndex(ByVal _Index As String) As CNPrinter
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Matches on the entry's Index value, not on its position. With entries whose
                ' Index values are "1" and "2", GetItemByIndex("2") returns the second entry and
                ' GetItemByIndex("0") returns Nothing. If Index values repeat, the first match in
                ' list order wins.
                If Me.Item(i).Index = _Index Then
                    Return Me.Item(i)
                End If
            Next
            ' Nothing means that no entry carries the requested Index, so callers must check the
            ' result before using it.
            Return Nothing
        End Function

#End Region
    End Class
End Namespace
