' A typed list of CScanFaxCounterInfo entries on CollectionBase, each entry holding a counter type
' name and a textual count. Adding, inserting, removing and indexed access all pass through
' CollectionBase's List and its validation. Copy duplicates the list entry by entry, and Equals
' compares entries pairwise in index order. GetByType looks up one counter by an
' ETotalScanFaxCounterType value: it compares the value's name with each entry's Type and parses
' the first match's Count.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

#Region "Parameter"

        ''' <summary>
        ''' Counter kinds for scan and fax totals. GetByType compares only their names, as exact
        ''' text, with each entry's Type; the numeric values of the members play no part.
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>原稿読み込み枚数(使用枚数 = ジョブ数)</summary>
            DocumentReadTotal
            ''' <summary>原稿読み込み枚数(大)</summary>
            DocumentReadLarge
            ''' <summary>Fax受信プリント枚数</summary>
            FaxReceive
            ''' <summary>Fax送信枚数</summary>
            FaxSend
            ''' <summary>スキャン印刷数(白黒)</summary>
            ScanPrintBwTotal
            ''' <summary>スキャン印刷数(カラー)</summary>
            ScanPrintColorTotal
            ''' <summary>スキャン印刷数(白黒)(大)</summary>
            ScanPrintBwLarge
            ''' <summary>スキャン印刷数(カラー)(大)</summary>
            ScanPrintColorLarge
        End Enum

#End Region

        ''' <summary>CScanFaxCounterInfoリスト項目の設定/取得を行う</summary>
        ''' <param name="index">取得したい位置</param>
        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return (CType(Me.List.Item(index), CScanFaxCounterInfo))
            End Get
            Set(ByVal value As Parameter.CScanFaxCounterInfo)
                ' Assigning through List triggers CollectionBase's default validation, which
                ' throws ArgumentNullException for Nothing, so every slot keeps holding an entry.
                Me.List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CScanFaxCounterInfoをリストに追加する
        ''' </summary>
        ''' <param name="value">追加する CScanFaxCounterInfo</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' CScanFaxCounterInfoがリスト内の何番目にあるかを返す
        ''' </summary>
        ''' <param name="value">検索するCScanFaxCounterInfo</param>
        ''' <returns>見つかった位置。見つからなかった場合は-1</returns>
        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            ' Lookup relies on Equals(Object), which CScanFaxCounterInfo does not override, so
            ' only the very instance that was added is found. An equal but separate entry gives
            ' -1.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CScanFaxCounterInfoを指定位置に挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する Parameter.CScanFaxCounterInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された CScanFaxCounterInfoを削除する
        ''' </summary>
        ''' <param name="value">削除するParameter.CScanFaxCounterInfo</param>
        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCScanFaxCounterInfoがリストに格納されているかを判断する
        ''' CollectionBase.Contains をオーバーライドしているわけではない
        ''' </summary>
        ''' <param name="value">調べるParameter.CScanFaxCounterInfo</param>
        ''' <returns>格納されていればTrue</returns>
        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' CScanFaxCounterInfoListリストのディープコピーを返す
        ''' </summary>
        ''' <returns>CScanFaxCounterInfoList</returns>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim _CScanFaxCounterInfoList As New CScanFaxCounterInfoList
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Each entry goes through CScanFaxCounterInfo.Copy, so changing an entry in the
                ' copy leaves the original list's entries untouched.
                _CScanFaxCounterInfoList.Add(Me.Item(nIndex).Copy())
            Next nIndex

            Return (_CScanFaxCounterInfoList)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Equals = False
                Exit Function
            End If

            ' A length difference ends the check before any entry is inspected; two empty lists
            ' are equal.
            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If

            For nIndex As Integer = 0 To (Me.Count - 1)
                ' The check is order-sensitive and calls the argument's entry's Equals, so
                ' swapping two entries makes the lists unequal.
                If objInfo.Item(nIndex).Equals(Me.Item(nIndex)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next

            Equals = True
        End Function

        ''' <summary>指定した区分の件数を求める</summary>
        ''' <param name="_Type">件数を求めたい区分</param>
        ''' <returns>件数</returns>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim strType As String = _Type.ToString
            For nIndex As Integer = 0 To (Me.Count - 1)
                ' Ordinal, case-sensitive match: for FaxSend an entry's Type must be exactly
                ' "FaxSend".
                If Me.Item(nIndex).Type.Equals(strType) = True Then
                    ' Only the first matching entry counts. With {FaxReceive, "35"} stored,
                    ' GetByType(FaxReceive) returns 35; an empty or non-numeric Count throws
                    ' FormatException instead.
                    Return (Convert.ToInt64(Me.Item(nIndex).Count))
                End If
            Next nIndex
            ' Returned when no entry's Type equals the requested name, including on an empty list.
            Return (-1)
        End Function

    End Class
End Namespace
