' A typed CollectionBase list of size-specific counter rows. Copy makes a new list of row copies
' in the same order, and Equals compares counts and then rows at each index. GetByType looks up a
' row by size: it turns an EComSizeCode member into its name and scans from index 0. It returns
' the Count of the first row whose SizeCode equals that name, as a Long, or -1 when none does.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' サイズ別合計カウンタ情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' 指定されたインデックスを持つ要素を取得する
        ''' </summary>
        ''' <param name="index">取得する要素のインデックス</param>
        ''' <value>取得または設定したい値</value>
        ''' <returns>取得した値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                ' Reading an index outside 0 to Count - 1 raises ArgumentOutOfRangeException from
                ' the inner list.
                Return DirectCast(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal value As CBySizeCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 末尾に要素を追加する
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' The return value is the index of the added row, equal to Count before the call;
            ' Nothing is rejected with ArgumentNullException by CollectionBase.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 要素の位置を返す
        ''' </summary>
        ''' <param name="value">位置を調べる要素</param>
        ''' <returns>見つかったインデックス。見つからなかった場合は-1を返す</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素を挿入する
        ''' </summary>
        ''' <param name="index">挿入される位置</param>
        ''' <param name="value">挿入する値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された要素を削除する
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された値を持つ要素が含まれるか調べる
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>値が見つかればTrue、見つからなければFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBySizeCounterInfoList
            Dim objResult As New CBySizeCounterInfoList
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
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            ' Rows are paired by index, so the same rows in another order compare unequal, and
            ' each pair is compared by calling the other list's row's Equals.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Only SizeCode is matched, and PaperType is ignored. With rows (SizeCode "A4", Count
        ''' "300") and then (SizeCode "A4", Count "50"), GetByType(A4) returns 300, because the
        ''' first match wins. The comparison is ordinal and case-sensitive. Convert.ToInt64 throws
        ''' on an empty or non-numeric Count and returns 0 for Nothing. A row whose Count is "-1"
        ''' looks like a miss.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim strType As String = CType(_Type, EComSizeCode).ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).SizeCode.Equals(strType) = True Then
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' サイズコード
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EComSizeCode
            ''' <summary>
            ''' The members take the implicit values 0 to 19, with A3 as 0 and Unknown as 19.
            ''' GetByType uses only their names, so renaming a member changes which SizeCode text it
            ''' finds.
            ''' </summary>
            A3
            B4
            A4
            B5
            A5
            B6
            A6
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            In11x17
            In8_1_2x14
            In8_1_2x11
            In7_1_4x10_1_2
            In5_1_2x8_1_2
            JapanesePostCard

            Unknown
        End Enum


    End Class

End Namespace
