' Keeps Scan/Fax counter entries in a typed list on CollectionBase and answers how many of a given
' kind were recorded. The typed members from the indexer to Contains forward to the inner List.
' Copy builds a new list from each entry's own Copy, and Equals compares two lists position by
' position. GetByType looks for the first entry whose Type text is the enum member's name and
' converts its Count.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' Scan/Faxカウンタ情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' 列挙体：Scan/Faxカウンタ種類
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>Document Read Total</summary>
            DocumentReadTotal = 0
            ''' <summary>Document Read Large</summary>
            DocumentReadLarge = 1
            ''' <summary>Fax Receive</summary>
            FaxReceive = 2
            ''' <summary>Fax Send</summary>
            FaxSend = 3
            ''' <summary>Scan Print B/W Total</summary>
            ScanPrintBwTotal = 4
            ''' <summary>Scan Print Color Total</summary>
            ScanPrintColorTotal = 5
            ''' <summary>Scan Print B/W Large</summary>
            ScanPrintBwLarge = 6
            ''' <summary>Scan Print Color Large</summary>
            ScanPrintColorLarge = 7
        End Enum

        Public Sub New()
        End Sub
        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return DirectCast(Me.List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' 追加
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            ' Lookups in the inner list use Object.Equals, which CScanFaxCounterInfo leaves as
            ' reference equality. A separately built entry with the same Type and Count is
            ' therefore not found.
            Return (Me.List.IndexOf(value))
        End Function
        ''' <summary>
        ''' 挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            Me.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 削除
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            Me.List.Remove(value)
        End Sub
        ''' <summary>
        ''' 存在確認
        ''' </summary>
        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList

            'インスタンス作成
            Dim objInfoList As New CScanFaxCounterInfoList

            ' The copy holds new entry objects, so editing an entry in one list does not change
            ' the other.
            For i As Integer = 0 To Me.Count - 1
                objInfoList.Add(Me(i).Copy)
            Next

            Return objInfoList
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            ' A Nothing argument, or one with a different Count, returns False before any entry is
            ' examined.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    ' Entries are compared by position; for example, FaxSend then FaxReceive
                    ' against FaxReceive then FaxSend gives False.
                    If objInfo(i).Equals(Me(i)) = False Then Return False
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' 指定された種類の枚数を返す
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim strType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' Matching is ordinal and case-sensitive, and the first match ends the search, so
                ' a duplicate Type later in the list is ignored.
                If Me(i).Type.Equals(strType) = True Then
                    ' A Count that is empty or not numeric makes Convert.ToInt64 throw
                    ' FormatException; "42" gives 42.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next

            ' -1 signals that no entry has that type, distinct from a count of 0.
            Return -1
        End Function

    End Class
End Namespace
