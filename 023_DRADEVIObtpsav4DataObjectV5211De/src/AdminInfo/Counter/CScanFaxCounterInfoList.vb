' Collects scan and fax counter entries in order and finds the count for a given category. Each
' entry carries a Type string and a Count string; GetByType converts a member of the nested enum
' to its name, looks for an entry with that exact Type and returns its Count as a Long, or -1 when
' none is found. Copy produces a new list of copied entries and Equals compares two lists position
' by position, both relying on each entry's own Copy and Equals. The typed indexer and Add are the
' members XmlSerializer calls to handle the elements.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' CScanFaxCounterInfoのコレクション
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The fourteen members are matched by name against entry Type strings, e.g. DocxOcrOn
        ''' against an entry whose Type is "DocxOcrOn"; reordering members does not change lookups,
        ''' renaming them does.
        ''' </summary>
        Public Enum ETotalScanFaxCounterType As Integer
            ''' <summary>原稿読込枚数小計</summary>
            DocumentReadTotal

            ''' <summary>原稿読込枚数大</summary>
            DocumentReadLarge

            ''' <summary>ファックス受信小計</summary>
            FaxReceive

            ''' <summary>ファックス送信小計</summary>
            FaxSend

            ''' <summary>スキャンプリント白黒小計</summary>
            ScanPrintBwTotal

            ''' <summary>スキャンプリントフルカラー小計</summary>
            ScanPrintColorTotal

            ''' <summary>スキャンプリント白黒大</summary>
            ScanPrintBwLarge

            ''' <summary>スキャンプリントフルカラー大</summary>
            ScanPrintColorLarge

            ''' <summary>docx OCR Offカウンター</summary>
            DocxOcrOff

            ''' <summary>docx OCR Onカウンター</summary>
            DocxOcrOn

            ''' <summary>xlsx OCR Offカウンター</summary>
            XlsxOcrOff

            ''' <summary>xlsx OCR Onカウンター</summary>
            XlsxOcrOn

            ''' <summary>pptx OCR Offカウンター</summary>
            PptxOcrOff

            ''' <summary>pptx OCR Onカウンター</summary>
            PptxOcrOn
        End Enum

        Default Public Property Item(ByVal index As Integer) _
                                As Parameter.CScanFaxCounterInfo
            Get
                ' An index below 0 or at or above Count makes the inner list throw
                ' ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            ' Inserting at index Count appends; an index below 0 or above Count throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim objNewInfo As New CScanFaxCounterInfoList

            For intc As Integer = 0 To Count - 1
                ' Entries go through their own Copy, so the new list holds fresh entry objects in
                ' the same order.
                objNewInfo.Add(Me(intc).Copy)
            Next
            Return objNewInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' A Nothing argument or a different number of entries is unequal without comparing
            ' entries.
            If objInfo.Count <> Me.Count Then Return False

            For intc As Integer = 0 To Me.Count - 1
                ' Positions are compared pairwise, so identical entries in a different order still
                ' make the lists unequal.
                If Not objInfo(intc).Equals(Me.Item(intc)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' スキャン・F受信部数情報を指定の集計項目で検索する
        ''' </summary>
        ''' <param name="_Type">集計項目</param>
        ''' <remarks>指定の集計項目で検索したスキャン・F受信部数カウンタをリターンする</remarks>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long

            ' ETotalScanFaxCounterType.FaxSend, for example, becomes "FaxSend", compared ordinally
            ' and case-sensitively with each Type.
            Dim strType = _Type.ToString
            For Index As Integer = 0 To Me.Count - 1
                If Me(Index).Type.Equals(strType) Then
                    ' The first entry with that Type is used even if later ones share it; its
                    ' Count text such as "75" becomes 75, and Nothing becomes 0.
                    Return Convert.ToInt64(Me(Index).Count)
                End If
            Next

            ' -1 signals that no entry has the requested type.
            Return -1

        End Function

    End Class
End Namespace
