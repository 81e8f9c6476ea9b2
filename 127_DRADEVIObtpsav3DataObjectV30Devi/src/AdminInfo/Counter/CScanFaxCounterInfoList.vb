' A typed CollectionBase list of scan and fax counter entries. It offers the usual element-wise
' Copy and an order-sensitive Equals, plus a lookup by counter name. GetByType turns an
' ETotalScanFaxCounterType member into its name and walks the list from index 0. It returns the
' Count of the first entry whose Type string equals that name, converted to Long, or -1 when
' nothing matches. Only the first match is used, so a later entry with the same Type is never read
' by this lookup.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' スキャン/ファクス カウンタ情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase


        ''' <summary>
        ''' 指定されたインデックスを持つ要素を取得する
        ''' </summary>
        ''' <param name="index">取得する要素のインデックス</param>
        ''' <value>取得または設定したい値</value>
        ''' <returns>取得した値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return DirectCast(List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal value As Parameter.CScanFaxCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 末尾に要素を追加する
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            ' The returned value is the position of the new element, which is Count before the
            ' call; CollectionBase raises ArgumentNullException for a Nothing value.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 要素の位置を返す
        ''' </summary>
        ''' <param name="value">位置を調べる要素</param>
        ''' <returns>見つかったインデックス。見つからなかった場合は-1を返す</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素を挿入する
        ''' </summary>
        ''' <param name="index">挿入される位置</param>
        ''' <param name="value">挿入する値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された要素を削除する
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された値を持つ要素が含まれるか調べる
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>値が見つかればTrue、見つからなければFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim objResult As New CScanFaxCounterInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objResult.Add(Me(i).Copy())
            Next

            Return objResult
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            ' Lists of different length are unequal at once; otherwise items are compared at
            ' matching positions, so the same entries in a different order give False.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' The name comparison is ordinal and case-sensitive: an entry with Type "FaxSend" and
        ''' Count "37" makes GetByType(FaxSend) return 37, but a Type of "faxsend" is skipped.
        ''' Convert.ToInt64 throws FormatException on an empty or non-numeric Count and
        ''' OverflowException above Int64's range, and returns 0 for Nothing. A Count of "-1" looks
        ''' the same as not found.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim strType As String = CType(_Type, ETotalScanFaxCounterType).ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Only the member names matter to GetByType, since it compares text made by ToString. The
        ''' explicit numbers 0 to 10 do not take part in the lookup, and an undefined value such as
        ''' 42 would be searched for as "42".
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal = 0
            DocumentReadLarge = 1
            FaxReceive = 2
            FaxSend = 3
            PrintTotal = 4
            FaxPrintTotal = 5
            ScanPrintBwTotal = 6
            ScanPrintColorTotal = 7
            PrintLarge = 8
            ScanPrintBwLarge = 9
            ScanPrintColorLarge = 10
        End Enum

    End Class

End Namespace
