' Provides a typed, ordered collection of total counter entries on top of CollectionBase and a
' lookup that returns one total by category. The indexer, Add, Insert, Remove, IndexOf and
' Contains forward to the inner list, Copy fills a new collection with copies of each entry, and
' Equals requires the same length and pairwise-equal entries in the same order. GetByType is the
' read path: it maps an enum member to its name and returns the parsed Count of the first entry
' whose Type has that name.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' CTotalCounterInfoのコレクション
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Lookups use each member's name text, not its number, so a member's name must equal the
        ''' Type string the entries carry.
        ''' </summary>
        Public Enum ETotalCounterType2 As Integer
            ''' <summary>総合</summary>
            Total

            ''' <summary>両面小計</summary>
            DuplexTotal

            ''' <summary>原稿数小計</summary>
            Document

            ''' <summary>用紙小計</summary>
            Paper

            ''' <summary>総合大</summary>
            TotalLarge

            ''' <summary>
            ''' Like the other members, PrintPageTotal is looked up by its name text
            ''' "PrintPageTotal"; its numeric value, 5, is not used.
            ''' </summary>
            PrintPageTotal
        End Enum

        Default Public Property Item(ByVal index As Integer) _
                                As Parameter.CTotalCounterInfo
            Get
                Return CType(List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' Returns the index of the appended entry, equal to the Count before the call.
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CTotalCounterInfoList
            Dim objNewInfo As New CTotalCounterInfoList

            For intc As Integer = 0 To Count - 1
                ' Copies each entry through its own Copy so that the new collection owns separate
                ' entry objects.
                objNewInfo.Add(Me(intc).Copy)
            Next
            Return objNewInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Nothing or a different entry count is unequal before any entry is compared.
            If objInfo.Count <> Me.Count Then Return False

            For intc As Integer = 0 To Me.Count - 1
                ' Compared by position, so the same entries in a different order give False.
                If Not objInfo(intc).Equals(Me.Item(intc)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 合計部数情報を指定の集計項目で検索する
        ''' </summary>
        ''' <param name="_Type">集計項目</param>
        ''' <remarks>指定の集計項目で検索した合計部数カウンタをリターンする</remarks>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long

            ' ETotalCounterType2.DuplexTotal, for example, yields the text "DuplexTotal" to
            ' compare with each Type.
            Dim strType = _Type.ToString
            For Index As Integer = 0 To Me.Count - 1
                If Me(Index).Type.Equals(strType) Then
                    ' The earliest matching entry wins; its Count text, e.g. "9876", is parsed to
                    ' 9876, and a Nothing Count gives 0.
                    Return Convert.ToInt64(Me(Index).Count)
                End If
            Next

            ' -1 is returned when no entry carries the requested type.
            Return -1

        End Function

    End Class
End Namespace
