' Holds device counter readings for XML serialization. There are four typed lists built on
' CollectionBase, for copy, print, scan/fax and total counters, plus a detail record that pairs a
' per-size list with a per-mode list, and a per-size counter entry. Each list wraps the inner List
' with typed Item, Add, IndexOf, Insert, Remove and Contains members. Each list copies itself
' element by element through each item's Copy and compares itself position by position. GetByType
' turns an enum member into its name and returns the Count of the first item whose Type text
' equals that name, converted to a Long, or -1 when nothing matches.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    ''' <summary>
    ''' A strongly typed collection. XmlSerializer handles CollectionBase types through the Default
    ''' Item indexer and the Add method, so both must keep taking and returning CCopyCounterInfo.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        '''   総カウンタ内訳
        ''' </summary>
        ''' <value>CDeviceTotalCounterTypeの列挙メンバを指定</value>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' GetByType matches on these member names, not on their numeric values, so renaming a
            ''' member changes the Type text it looks for; for example, BwTotal searches for
            ''' "BwTotal".
            ''' </summary>
            BwTotal             '白黒総計値
            FullColorTotal      'フルカラー総計値
            MonoColorTotal      '単色総計値
            BiColorTotal        '2色総計値
            Total               '総計値
            BwLarge             '白黒大サイズ
            FullColorLarge      'フルカラー大サイズ
            MonoColorLarge      '単色大サイズ
            BiColorLarge        '2色大サイズ
        End Enum
        ''' <summary>
        ''' コレクションの取得/設定
        ''' </summary>
        ''' <param name="index">コレクションのインデックス</param>
        ''' <value><CCopyCounterInfoList/value>
        ''' <returns><CCopyCounterInfoList</returns>
        Public Default Property Item(ByVal index As Integer) As CCopyCounterInfo
            Get
                ' Casts the stored object back to CCopyCounterInfo, because CollectionBase keeps
                ' items as Object. An index outside 0 to Count - 1 raises
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CCopyCounterInfo)
            End Get
            Set(ByVal Value As CCopyCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' コレクションにオブジェクトを追加
        ''' </summary>
        ''' <param name="value">CCopyCounterInfo</param>
        ''' <returns>
        '''   追加され た要素のインデックス。 要素の追加が成功しなかった場合は –1。
        '''  </returns>
        Public Function Add(ByVal value As CCopyCounterInfo) As Integer
            ' Returns the zero-based position reported by the inner list, so the first Add on an
            ' empty list returns 0 and the next returns 1.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CCopyCounterInfoListオブジェクトの検索
        ''' </summary>
        ''' <returns>
        '''  CCopyCounterInfoListオブジェクトのインデックス。 
        '''  CCopyCounterInfoListオブジェクトが見つからなかった場合は -1。
        ''' </returns>
        Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            ' Searches the inner list from the start and returns the position of the first match,
            ' or -1.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CCopyCounterInfoListオブジェクトの挿入
        ''' </summary>
        ''' <param name="index">挿入位置の0から始まるインデックス</param>
        ''' <param name="value">CCopyCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            ' index may run from 0 to Count; inserting at Count appends, and every later item
            ' moves up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 特定のCCopyCounterInfoListオブジェクトの削除
        ''' </summary>
        ''' <param name="value">CCopyCounterInfo</param>
        Public Sub Remove(ByVal value As CCopyCounterInfo)
            ' Removes the first matching item. CollectionBase raises ArgumentException when the
            ' value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' CCopyCounterInfoListオブジェクトの存在の確認
        ''' </summary>
        ''' <param name="value">CCopyCounterInfo</param>
        ''' <returns>True or False</returns>
        Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        ''' <returns>CCopyCounterInfoList</returns>
        Public Function Copy() As CCopyCounterInfoList
            Dim cs As New CCopyCounterInfoList

            Dim lngIdx As Integer

            ' Copies each element through its own Copy and adds them in the same order, so the new
            ' list keeps the positions that Equals and GetByType depend on. An empty list gives an
            ' empty copy.
            For lngIdx = 0 To Me.Count - 1
                cs.Add(Me.Item(lngIdx).Copy())
            Next

            Copy = cs
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        ''' <returns>True または　False</returns>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            Dim lngIdx As Integer

            ' A Nothing argument gives False before any of its members is read.
            If objInfo Is Nothing Then Return False

            ' Lists of different lengths can never match, so this returns before the element loop.
            ' Two empty lists compare as equal.
            If objInfo.Count <> Me.Count Then Return False

            For lngIdx = 0 To Me.Count - 1
                ' Compares by position, so the same items in a different order count as different.
                ' Each pair is compared by calling the argument's item Equals with this list's
                ' item.
                If Not objInfo.Item(lngIdx).Equals(Me.Item(lngIdx)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        '''   タイプ別のカウンタ情報を取得
        ''' </summary>
        ''' <returns>Long</returns>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            'コレクションからTotalPrint情報を返す
            Dim lngIdx As Integer
            Dim strType As String

            ' Enum ToString gives the member name; for example,
            ' ETotalCopyCounterType.FullColorLarge becomes "FullColorLarge".
            strType = _Type.ToString()

            For lngIdx = 0 To Me.Count - 1
                ' The comparison is ordinal and case-sensitive, and the scan stops at the first
                ' hit, so a later item with the same Type is never read.
                If Me.Item(lngIdx).Type.Equals(strType) Then
                    ' Convert.ToInt64 turns the matching item's Count into a Long. A Count that
                    ' cannot be converted makes the call throw instead of returning -1.
                    Return Convert.ToInt64(Me.Item(lngIdx).Count)
                End If
            Next

            ' -1 means no item carries the requested Type, which is also the result for an empty
            ' list.
            Return -1
        End Function
    End Class
    ''' <summary>
    '''   デバイスカウンタ詳細情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
        ''' <summary>
        '''   サイズ別印刷枚数
        ''' </summary>
        Private myBySizeCounterInfoList As New CBySizeCounterInfoList

        ''' <summary>
        ''' The list is created with the instance, so Copy and Equals can call it directly;
        ''' ModeCounterInfoList is set up the same way.
        ''' </summary>
        Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        '''   モード別印刷枚数
        ''' </summary>
        Private myModeCounterInfoList As New CModeCounterInfoList

        Public Property ModeCounterInfoList() As CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            'DetailCounterInfoの複写を作成

            Dim dc As New CDetailCounterInfo

            ' Both lists are replaced by their own copies, so the new detail record holds separate
            ' list objects.
            With dc
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
            End With

            Return dc
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            'オブジェクトが等しいかどうか調べる

            With objInfo
                ' List equality is left to each list's Equals. The argument itself must not be
                ' Nothing, because its members are read through With.
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then Return False
                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Follows the same pattern as CCopyCounterInfoList, but holds CPrintCounterInfo items and is
    ''' keyed by ETotalPrintCounterType. XmlSerializer again relies on the typed Item and Add.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        '''   総カウンタ内訳
        ''' </summary>
        ''' <value>CDeviceTotalCounterTypeの列挙メンバを指定</value>
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' Has no MonoColorTotal or MonoColorLarge members, so GetByType here can only look up
            ''' the seven names listed below.
            ''' </summary>
            BwTotal             '白黒総計値
            FullColorTotal      'フルカラー総計値
            BiColorTotal        '2色総計値
            Total               '総計値
            BwLarge             '白黒大サイズ
            FullColorLarge      'フルカラー大サイズ
            BiColorLarge        '2色大サイズ
        End Enum
        ''' <summary>
        ''' コレクションの取得/設定
        ''' </summary>
        ''' <param name="index">コレクションのインデックス</param>
        ''' <value><CPrintCounterInfoList/value>
        ''' <returns><CPrintCounterInfoList</returns>
        Public Default Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                ' CollectionBase stores Object, so the item is cast back. An index outside 0 to
                ' Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List(index), CPrintCounterInfo)
            End Get
            Set(ByVal Value As CPrintCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' コレクションにオブジェクトを追加
        ''' </summary>
        ''' <param name="value">CPrintCounterInfo</param>
        ''' <returns>
        '''   追加され た要素のインデックス。 要素の追加が成功しなかった場合は –1。
        '''  </returns>
        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CPrintCounterInfoListオブジェクトの検索
        ''' </summary>
        ''' <returns>
        '''  CPrintCounterInfoListオブジェクトのインデックス。 
        '''  CPrintCounterInfoListオブジェクトが見つからなかった場合は -1。
        ''' </returns>
        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CPrintCounterInfoListオブジェクトの挿入
        ''' </summary>
        ''' <param name="index">挿入位置の0から始まるインデックス</param>
        ''' <param name="value">CPrintCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 特定のCPrintCounterInfoListオブジェクトの削除
        ''' </summary>
        ''' <param name="value">CPrintCounterInfo</param>
        Public Sub Remove(ByVal value As CPrintCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' CPrintCounterInfoListオブジェクトの存在の確認
        ''' </summary>
        ''' <param name="value">CPrintCounterInfo</param>
        ''' <returns>True or False</returns>
        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        ''' <returns>CPrintCounterInfoList</returns>
        Public Function Copy() As CPrintCounterInfoList
            Dim cs As New CPrintCounterInfoList

            Dim lngIdx As Integer

            For lngIdx = 0 To Me.Count - 1
                ' Each element is copied through CPrintCounterInfo.Copy in its original order, so
                ' the clone does not share items with this list.
                cs.Add(Me.Item(lngIdx).Copy())
            Next

            Copy = cs
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        ''' <returns>True または　False</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            Dim lngIdx As Integer

            If objInfo Is Nothing Then Return False

            ' Lists of different lengths never match. Two empty lists are equal.
            If objInfo.Count <> Me.Count Then Return False

            For lngIdx = 0 To Me.Count - 1
                ' Comparison is by position, so the same items in another order give False.
                If Not objInfo.Item(lngIdx).Equals(Me.Item(lngIdx)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        '''   タイプ別のカウンタ情報を取得
        ''' </summary>
        ''' <returns>Long</returns>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            'コレクションからTotalPrint情報を返す
            Dim lngIdx As Integer
            Dim strType As String

            ' The member name becomes the search text; for example,
            ' ETotalPrintCounterType.BiColorLarge searches for "BiColorLarge".
            strType = _Type.ToString()

            For lngIdx = 0 To Me.Count - 1
                ' Ordinal, case-sensitive match; the first matching item wins, and its Count is
                ' converted with Convert.ToInt64.
                If Me.Item(lngIdx).Type.Equals(strType) Then
                    Return Convert.ToInt64(Me.Item(lngIdx).Count)
                End If
            Next

            ' Returned when no item's Type equals the member name, including when the list is
            ' empty.
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Typed list of CScanFaxCounterInfo items with the same Add, Item, Copy, Equals and GetByType
    ''' behaviour as the other counter lists, keyed by ETotalScanFaxCounterType.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        '''   総カウンタ内訳
        ''' </summary>
        ''' <value>CDeviceTotalCounterTypeの列挙メンバを指定</value>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' The member names double as the Type text that GetByType looks for; for example,
            ''' FaxReceive looks for "FaxReceive".
            ''' </summary>
            DocumentReadTotal       'オリジナル読込総枚数
            DocumentReadLarge       'オリジナル読込枚数(長尺物)
            FaxReceive              'Fax受信総枚数
            FaxSend                 'Fax送信総枚数
            PrintTotal              'プリント総枚数
            FaxPrintTotal           'Fax印刷枚数(total)
            ScanPrintBwTotal        'スキャン印刷枚数 白黒(total)
            ScanPrintColorTotal     'スキャン印刷枚数 フルカラー(total)
            PrintLarge              'プリント枚数(長尺用紙)
            ScanPrintBwLarge        'スキャン印刷枚数 白黒(長尺用紙)
            ScanPrintColorLarge     'スキャン印刷枚数 フルカラー(長尺用紙)
        End Enum
        ''' <summary>
        ''' コレクションの取得/設定
        ''' </summary>
        ''' <param name="index">コレクションのインデックス</param>
        ''' <value><CScanFDeviceCounterInfoList/value>
        ''' <returns><CScanFDeviceCounterInfoList</returns>
        Public Default Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                ' Casts the stored Object back to CScanFaxCounterInfo. An index outside 0 to Count
                ' - 1 raises ArgumentOutOfRangeException.
                Return CType(List(index), CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' コレクションにオブジェクトを追加
        ''' </summary>
        ''' <param name="value">CScanFaxCounterInfo</param>
        ''' <returns>
        '''   追加され た要素のインデックス。 要素の追加が成功しなかった場合は –1。
        '''  </returns>
        Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CScanFaxCounterInfoListオブジェクトの検索
        ''' </summary>
        ''' <returns>
        '''  CScanFaxCounterInfoListオブジェクトのインデックス。 
        '''  CScanFaxCounterInfoListオブジェクトが見つからなかった場合は -1。
        ''' </returns>
        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CScanFaxCounterInfoListオブジェクトの挿入
        ''' </summary>
        ''' <param name="index">挿入位置の0から始まるインデックス</param>
        ''' <param name="value">CScanFaxCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 特定のCScanFaxCounterInfoListオブジェクトの削除
        ''' </summary>
        ''' <param name="value">CScanFaxCounterInfo</param>
        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            ' Removes only the first matching item. CollectionBase raises ArgumentException when
            ' the value is absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' CScanFaxCounterInfoListオブジェクトの存在の確認
        ''' </summary>
        ''' <param name="value">CScanFaxCounterInfo</param>
        ''' <returns>True or False</returns>
        Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        ''' <returns>CScanFaxCounterInfoList</returns>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim cs As New CScanFaxCounterInfoList

            Dim lngIdx As Integer

            For lngIdx = 0 To Me.Count - 1
                ' Copies each element through its own Copy and keeps the order, so the new list is
                ' index-for-index equal to this one.
                cs.Add(Me.Item(lngIdx).Copy())
            Next

            Copy = cs
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        ''' <returns>True または　False</returns>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            Dim lngIdx As Integer

            If objInfo Is Nothing Then Return False

            ' A length mismatch returns False at once, before any item is compared.
            If objInfo.Count <> Me.Count Then Return False

            For lngIdx = 0 To Me.Count - 1
                If Not objInfo.Item(lngIdx).Equals(Me.Item(lngIdx)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        '''   タイプ別のカウンタ情報を取得
        ''' </summary>
        ''' <returns>Long</returns>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            'コレクションからTotalPrint情報を返す
            Dim lngIdx As Integer
            Dim strType As String

            strType = _Type.ToString()

            For lngIdx = 0 To Me.Count - 1
                If Me.Item(lngIdx).Type.Equals(strType) Then
                    ' Returns the Count of the first item whose Type equals the member name,
                    ' converted to a Long by Convert.ToInt64.
                    Return Convert.ToInt64(Me.Item(lngIdx).Count)
                End If
            Next

            ' -1 means no item matched, including when the list is empty.
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Typed list of CTotalCounterInfo items that follows the same collection, copy, compare and
    ''' lookup rules as the lists above, keyed by ETotalCounterType2.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        '''   総カウンタ内訳
        ''' </summary>
        ''' <value>CDeviceTotalCounterTypeの列挙メンバを指定</value>
        Public Enum ETotalCounterType2
            ''' <summary>
            ''' Only these five names can be looked up; for example,
            ''' GetByType(ETotalCounterType2.TotalLarge) searches for the Type text "TotalLarge".
            ''' </summary>
            Total               '総計値
            DuplexTotal         '両面総計値
            Document            '原稿稼働総計値
            Paper               '用紙稼働総計値
            TotalLarge          '総計値(長尺用紙枚数)
        End Enum
        ''' <summary>
        ''' コレクションの取得/設定
        ''' </summary>
        ''' <param name="index">コレクションのインデックス</param>
        ''' <value><CTotalCounterInfoList/value>
        ''' <returns><CTotalCounterInfoList</returns>
        Public Default Property Item(ByVal index As Integer) As CTotalCounterInfo
            Get
                Return CType(List(index), CTotalCounterInfo)
            End Get
            Set(ByVal Value As CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' コレクションにオブジェクトを追加
        ''' </summary>
        ''' <param name="value">CTotalCounterInfo</param>
        ''' <returns>
        '''   追加され た要素のインデックス。 要素の追加が成功しなかった場合は –1。
        '''  </returns>
        Public Function Add(ByVal value As CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CTotalCounterInfoListオブジェクトの検索
        ''' </summary>
        ''' <returns>
        '''  CTotalCounterInfoListオブジェクトのインデックス。 
        '''  CTotalCounterInfoListオブジェクトが見つからなかった場合は -1。
        ''' </returns>
        Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CTotalCounterInfoListオブジェクトの挿入
        ''' </summary>
        ''' <param name="index">挿入位置の0から始まるインデックス</param>
        ''' <param name="value">CTotalCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
            ' index may run from 0 to Count; later items shift up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 特定のCTotalCounterInfoListオブジェクトの削除
        ''' </summary>
        ''' <param name="value">CTotalCounterInfo</param>
        Public Sub Remove(ByVal value As CTotalCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' CTotalCounterInfoListオブジェクトの存在の確認
        ''' </summary>
        ''' <param name="value">CTotalCounterInfo</param>
        ''' <returns>True or False</returns>
        Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        ''' <returns>CTotalCounterInfoList</returns>
        Public Function Copy() As CTotalCounterInfoList
            Dim cs As New CTotalCounterInfoList

            Dim lngIdx As Integer

            For lngIdx = 0 To Me.Count - 1
                ' Each element is copied through CTotalCounterInfo.Copy and added in the same
                ' order.
                cs.Add(Me.Item(lngIdx).Copy())
            Next

            Copy = cs
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        ''' <returns>True または　False</returns>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            Dim lngIdx As Integer

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For lngIdx = 0 To Me.Count - 1
                ' Element-by-element comparison by position; the first unequal pair returns False.
                If Not objInfo.Item(lngIdx).Equals(Me.Item(lngIdx)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        '''   タイプ別のカウンタ情報を取得
        ''' </summary>
        ''' <returns>Long</returns>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            'コレクションからTotalPrint情報を返す
            Dim lngIdx As Integer
            Dim strType As String

            ' Uses the enum member's name, not its number, as the Type text to match.
            strType = _Type.ToString()

            For lngIdx = 0 To Me.Count - 1
                If Me.Item(lngIdx).Type.Equals(strType) Then
                    Return Convert.ToInt64(Me.Item(lngIdx).Count)
                End If
            Next

            ' Returned when no item matched or when the list is empty.
            Return -1
        End Function
    End Class
End Namespace

Namespace AdminInfo.Counter.Parameter

    '////////////////////////////////////////////////////////////////////////////////////////////////////
    '// 以下、サイズ別印刷枚数のパラメータクラス
    '////////////////////////////////////////////////////////////////////////////////////////////////////

    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
        ''' <summary>
        ''' All four values, including Index and Count, are text that starts empty, so Equals
        ''' compares them ordinally; for example, "7" and "07" differ.
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <value>インデックス</value>
        ''' <returns>インデックス</returns>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Private mySizeCode As String = ""
        ''' <summary>
        ''' サイズコード
        ''' </summary>
        ''' <value>サイズコード</value>
        ''' <returns>サイズコード</returns>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        Private myPaperType As String = ""
        ''' <summary>
        ''' 用紙種別
        ''' </summary>
        ''' <value>用紙種別</value>
        ''' <returns>用紙種別</returns>
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as a string, so arithmetic needs a conversion such as Convert.ToInt64; for example,
        ''' "1500" becomes 1500.
        ''' </summary>
        Private myCount As String = ""
        ''' <summary>
        ''' カウンタ値
        ''' </summary>
        ''' <value>カウンタ値</value>
        ''' <returns>カウンタ値</returns>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        ''' <returns>CBySizeCounterInfo</returns>
        Public Function Copy() As CBySizeCounterInfo
            ' Strings are immutable, so copying the four references gives a fully independent
            ' entry.
            Dim cs As New CBySizeCounterInfo

            With cs
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With

            Copy = cs
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        ''' <returns>True または　False</returns>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' The argument must not be Nothing. Fields are compared in declaration order, and the
            ' first mismatch returns False.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.PaperType.Equals(.PaperType) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With

            Return True

        End Function
    End Class

End Namespace
