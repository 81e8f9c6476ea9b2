' Wraps CollectionBase as a typed list of print counter entries, letting callers add, insert, find
' and remove CPrintCounterInfo objects and read one count by its total type. Copy builds a new
' list from each entry's Copy, Equals checks length and then each position, and GetByType scans
' for the first entry whose Type equals the name of the given enum member and parses its Count.
' Reads and writes through the indexer go straight to the inner list that CollectionBase keeps.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' CPrintCounterInfoのコレクション
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter")> _
Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' GetByType uses these members only by name, so each name has to match the Type text of
        ''' the entries exactly; reordering the members does not change any lookup.
        ''' </summary>
        Public Enum ETotalPrintCounterType As Integer
            ''' <summary>白黒小計</summary>
            BwTotal

            ''' <summary>フルカラー小計</summary>
            FullColorTotal

            ''' <summary>２色カラー小計</summary>
            BiColorTotal

            ''' <summary>白黒大</summary>
            BwLarge

            ''' <summary>フルカラー大</summary>
            FullColorLarge

            ''' <summary>２色カラー大</summary>
            BiColorLarge
        End Enum

        Default Public Property Item(ByVal index As Integer) _
                                As Parameter.CPrintCounterInfo
            Get
                Return CType(List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            ' Returns the position the entry was placed at, which is the old Count, since List.Add
            ' appends.
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList
            Dim objNewInfo As New CPrintCounterInfoList

            For intc As Integer = 0 To Count - 1
                ' Every entry is duplicated through its own Copy, so the two lists share no entry
                ' objects; an empty list yields an empty copy.
                objNewInfo.Add(Me(intc).Copy)
            Next
            Return objNewInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Nothing or a different length ends the comparison at once with False.
            If objInfo.Count <> Me.Count Then Return False

            For intc As Integer = 0 To Me.Count - 1
                ' The argument's entry is the one whose Equals is called; a difference at any
                ' position ends the loop with False, so order matters.
                If Not objInfo(intc).Equals(Me.Item(intc)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' プリント部数情報を指定の集計項目で検索する
        ''' </summary>
        ''' <param name="_Type">集計項目</param>
        ''' <remarks>指定の集計項目で検索したプリント部数カウンタをリターンする</remarks>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

            ' For example ETotalPrintCounterType.BiColorLarge gives "BiColorLarge"; the enum's
            ' numeric value, 5, plays no part.
            Dim strType = _Type.ToString
            For Index As Integer = 0 To Me.Count - 1
                If Me(Index).Type.Equals(strType) Then
                    ' If several entries share the type, the earliest one is used. Convert.ToInt64
                    ' turns the Count text into a number, e.g. "230" into 230, and returns 0 if
                    ' Count is Nothing.
                    Return Convert.ToInt64(Me(Index).Count)
                End If
            Next

            ' -1 means no entry has that type, which keeps it apart from a real count of zero.
            Return -1

        End Function

    End Class
End Namespace
