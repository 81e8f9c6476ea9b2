' A typed CollectionBase list of paper-sheet counter records, used by CPaperSheetInfo for each of
' its three lists. It offers a deep Copy, an order-sensitive Equals and two lookups by paper
' category. Each lookup turns an enum value into its name and returns the count of the first
' record whose Type text matches, or -1 if none does. GetByType also accepts a record typed "Long"
' for PaperSizeLong, while GetByTypeA4 takes a narrower enum and has no such alias.
Namespace AdminInfo.Counter
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter")> Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As Counter.Parameter.CPaperSheetCounterInfo
            Get
                Return CType(List(index), Counter.Parameter.CPaperSheetCounterInfo)
            End Get
            Set(ByVal value As Counter.Parameter.CPaperSheetCounterInfo)
                List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As Counter.Parameter.CPaperSheetCounterInfo) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As Counter.Parameter.CPaperSheetCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Counter.Parameter.CPaperSheetCounterInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As Counter.Parameter.CPaperSheetCounterInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Counter.Parameter.CPaperSheetCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CPaperSheetInfoList
            Dim obj As New CPaperSheetInfoList
            For i As Integer = 0 To (Me.Count - 1)
                obj.Add(Me.Item(i).Copy())
            Next
            Return (obj)
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
            ' A Nothing argument is unequal; CPaperSheetInfo.Equals depends on this when the other
            ' side holds no list.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
        ''' <summary>
        ''' 指定されたTypeの項目を取得する
        ''' </summary>
        ''' <returns>項目が存在する場合、カウンタ数。それ以外の場合-1 を返す</returns>
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Long
            Dim strType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                ' For each record the exact match is tested before the alias. The scan returns at
                ' the first record that passes either test, so list order decides which of a
                ' "PaperSizeLong" record and a "Long" record is used.
                If Item(i).Type.Equals(strType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
                '2010/10/13 Sybase対応
                If (strType = "PaperSizeLong") And (Item(i).Type.Equals("Long")) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 means no record matched either the name or the alias.
            Return (-1)
        End Function
        ''' <summary>
        ''' 指定されたTypeの項目を取得する（A4ペーパーサイズ限定）
        ''' </summary>
        ''' <returns>項目が存在する場合、カウンタ数。それ以外の場合-1 を返す</returns>
        Public Function GetByTypeA4(ByVal _Type As EPaperSheetTypeA4) As Long
            ' Member names match those of EPaperSheetType, so EPaperSheetTypeA4.A4 searches for
            ' "A4" just as EPaperSheetType.A4 does, although their numeric values are 1 and 2.
            Dim strType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                If Item(i).Type.Equals(strType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            Return (-1)
        End Function
        ''' <summary>
        ''' カウンタ取得時に取得項目を指定するための列挙子
        ''' </summary>
        Public Enum EPaperSheetType
            PrintPageTotal
            A3
            A4
            B4
            B5
            Statement
            Letter
            Legal
            Ledger
            PaperSizeLong
            Other
        End Enum
        ''' <summary>
        ''' A4ペーパーサイズ限定
        ''' </summary>
        Public Enum EPaperSheetTypeA4
            ''' <summary>
            ''' A subset of EPaperSheetType without A3, B4, Ledger and PaperSizeLong. Converting
            ''' between the two enums by number would pick a different member (value 1 is A4 here
            ''' but A3 there), so map them by name.
            ''' </summary>
            PrintPageTotal
            A4
            B5
            Statement
            Letter
            Legal
            Other
        End Enum
    End Class
End Namespace
