' Keeps an ordered, strongly typed list of print counter entries on top of CollectionBase, where
' each entry is a type name and a count. The typed members cast to and from the base List. Copy
' and Equals walk the list by index and use each entry's own Copy and Equals. GetByType finds an
' entry by matching its Type text against the name of an ETotalPrintCounterType member, and
' returns that entry's count as a number.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
    ''' <summary>
    ''' プリントカウンタリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' 種別
        ''' </summary>
        Public Enum ETotalPrintCounterType

            ''' <summary>白黒総数</summary>
            BwTotal

            ''' <summary>フルカラー総数</summary>
            FullColorTotal

            ''' <summary>ツインカラー総数</summary>
            BiColorTotal

            ''' <summary>総数</summary>
            Total

            ''' <summary>白黒総数超過</summary>
            BwLarge

            ''' <summary>フルカラー総数超過</summary>
            FullColorLarge

            ''' <summary>ツインカラー総数超過</summary>
            BiColorLarge
        End Enum

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>インデックスが示す情報</value>
        ''' <returns>インデックスが示す情報</returns>
        Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                ' The cast throws InvalidCastException if the base list holds an object of another
                ' type; an index outside 0 to Count-1 raises ArgumentOutOfRangeException.
                Return CType(MyBase.List.Item(index), CPrintCounterInfo)
            End Get
            Set(ByVal Value As CPrintCounterInfo)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            ' Returns the zero-based position of the new entry, which equals Count before the
            ' call; for example, it returns 2 when two entries are already present.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value">対象オブジェクト</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            ' Matching uses Object.Equals, which CPrintCounterInfo does not override, so only the
            ' same instance is found; a copy with equal fields gives -1.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">位置(index)に、</param>
        ''' <param name="value">オブジェクト(value)を挿入する</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクト削除
        ''' </summary>
        ''' <param name="value">対象オブジェクト</param>
        Public Sub Remove(ByVal value As CPrintCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value">対象オブジェクト</param>
        ''' <returns>チェック結果</returns>
        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            ' Uses the same instance test as IndexOf, so list.Contains(list(0).Copy()) is False.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        Public Function Copy() As CPrintCounterInfoList
            Dim Tmp As New CPrintCounterInfoList
            For Idx As Integer = 0 To Me.Count - 1
                ' Each entry is rebuilt by its own Copy, so editing the result never changes the
                ' source's entries.
                Tmp.Add(Me.Item(Idx).Copy())
            Next
            Return Tmp
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:成功 False:失敗</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            Dim Ret As Boolean = False
            ' A Nothing argument returns False, and so does a different Count, before any entry is
            ' read.
            If objInfo Is Nothing Then Return Ret
            If objInfo.Count <> Count Then Return Ret
            For Idx As Integer = 0 To Count - 1
                ' Entries are paired by index, so lists holding A then B and B then A compare
                ' unequal.
                If Not objInfo.Item(Idx).Equals(Me.Item(Idx)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 種別に応じたカウンタを返す
        ''' </summary>
        ''' <param name="_Type">種別</param>
        ''' <returns>カウンタ値</returns>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            ' Enum ToString yields the member name; for example, ETotalPrintCounterType.BwLarge
            ' gives "BwLarge".
            Dim TypeStr As String = _Type.ToString()
            For Idx As Integer = 0 To Me.Count - 1
                ' The match is ordinal and case-sensitive, and the first matching entry wins, so
                ' later entries with the same Type are never read.
                If Me.Item(Idx).Type.Equals(TypeStr) Then
                    ' The Count text is parsed as Int64, so "1234" gives 1234, while an empty or
                    ' non-numeric Count throws FormatException.
                    Return Convert.ToInt64(Me.Item(Idx).Count)
                End If
            Next
            ' -1 signals that no entry carries this type name.
            Return -1
        End Function
    End Class
End Namespace
